' Imports a table of employee deduction rows into payroll inside one SQL transaction. For each row
' it inserts or updates the deduction-update record, the employee deduction, the per-type
' deduction settings and the deduction intervals. The stored state for the row is fetched once
' through the select procedure. That DataSet then decides, for each piece, whether to insert or
' update, and it supplies the LastUpdateBy and LastUpdate values sent as Original_ parameters.
' Keys from earlier steps feed later ones: the updates key goes into the employee deduction, the
' employee deduction key into the deduction types, and the deduction type key into the intervals.
' Any exception rolls back every row and returns the result from SystemExceptionMessage instead of
' the success result.
Imports System.Runtime.InteropServices
Imports JalnoRen.Interfaces
Imports JalnoRen.Data
Imports NortaNix
Imports EVDEREL
Imports System.Data.SqlClient
Imports SasBaseClasses
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class Payroll
    Inherits SasBusiness

#Region "Payroll Events"
#Region "Utility"
  ''' <summary>
  ''' Takes the rows to import from the first table of ds. It returns the default success result
  ''' after the commit, or the exception result after a rollback.
  ''' </summary>
  Private Function PrEmployeeDeductionsImport(ByVal ds As DataSet) As NortaNix.UpdateResults
    Dim cnSource As New SqlConnection(ConnectionString)
    Dim tx As SqlTransaction = Nothing
    Dim ParameterArray() As SqlParameter
    Dim results As New NortaNix.UpdateResults(0, "") 'Default to success

    Try
      ' Marks every row in the caller's DataSet unchanged before the import starts, so the
      ' caller's table carries no pending edits afterwards whether or not the import succeeds.
      ds.AcceptChanges()
      cnSource.Open()
      tx = cnSource.BeginTransaction

      ' Works on a copy, so keys written into dr during the loop stay out of the caller's table.
      Dim dt As DataTable = ds.Tables(0).Copy

      For Each dr As DataRow In dt.Rows
        ' Both keys come from the import row and pick the stored record; they are also passed to
        ' the employee deduction insert and update below.
        Dim intEmployeeKey As Integer = EVDERELNumbers.IntegerValue(dr, SU.Fields.EmployeeKey.ToString)
        Dim intDeductionKey As Integer = EVDERELNumbers.IntegerValue(dr, SU.Fields.DeductionKey.ToString)

        ' Parameter names are built as @ plus the field name, so renaming a field changes the name
        ' the procedure receives.
        ParameterArray = New SqlParameter() {New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, intEmployeeKey), _
         New SqlParameter("@" & SU.Fields.DeductionKey.ToString, intDeductionKey)}

        ' One select returns the tables used below for this employee and deduction: the deduction
        ' row in Tables(0), the updates table, and the deduction types and intervals tables for
        ' both passes. It runs on tx, so it sees writes already made for earlier rows.
        Dim dsCurrentRecord As DataSet = GetDataSet(SU.Procedures.Select.PrEmployeeDeduction.ToString, ParameterArray, CommandType.StoredProcedure, tx)
        ' A result of 0 is treated as no stored deduction, which selects the insert branch further
        ' down.
        Dim intEmployeeDeductionKey As Integer = EVDERELNumbers.IntegerValue(dsCurrentRecord, SU.Fields.EmployeeDeductionKey.ToString)

        ' True when any of the five update fields carries a value. For example, GarnisheeKey 0,
        ' LegalKey 0, an empty AccountNumber, OrderNumber 12 and an empty ManualCheckNumber still
        ' give True because of the order number.
        Dim bolUpdateRecord As Boolean = _
          (EVDERELNumbers.IntegerValue(dr, SU.Fields.GarnisheeKey.ToString) > 0 OrElse _
           EVDERELNumbers.IntegerValue(dr, SU.Fields.LegalKey.ToString) > 0 OrElse _
           EVDERELStrings.StringValue(dr, SU.Fields.AccountNumber.ToString).Length > 0 OrElse _
           EVDERELNumbers.IntegerValue(dr, SU.Fields.OrderNumber.ToString) > 0 OrElse _
           EVDERELStrings.StringValue(dr, SU.Fields.ManualCheckNumber.ToString).Length > 0)

        Dim intEmployeeDeductionUpdatesKey As Integer = _
              EVDERELNumbers.IntegerValue(dsCurrentRecord, SU.Tables.PrEmployeeDeductionUpdates.ToString, SU.Fields.EmployeeDeductionUpdatesKey.ToString)

        ' There are four cases. No stored record with values present inserts one; a stored record
        ' with values present updates it; a stored record without values is left alone and its key
        ' is still used below; no record and no values writes nothing.
        If intEmployeeDeductionUpdatesKey = 0 And bolUpdateRecord = True Then
          ' The new key comes back in the first row of the procedure's first table and is written
          ' into the copied row, where the employee deduction insert below reads it.
          dr.Item(SU.Fields.EmployeeDeductionUpdatesKey.ToString) = _
               JalnoRen.Data.SqlHelper.ExecuteDataset(tx, _
                CommandType.StoredProcedure, _
                SU.Procedures.Insert.PrEmployeeDeductionUpdates.ToString, _
                New SqlParameter("@" & SU.Fields.GarnisheeKey.ToString, dr.Item(SU.Fields.GarnisheeKey.ToString)), _
                New SqlParameter("@" & SU.Fields.PrEmployeeKey.ToString, intEmployeeKey), _
                New SqlParameter("@" & SU.Fields.LegalKey.ToString, dr.Item(SU.Fields.LegalKey.ToString)), _
                New SqlParameter("@" & SU.Fields.AccountNumber.ToString, dr.Item(SU.Fields.AccountNumber.ToString)), _
                New SqlParameter("@" & SU.Fields.OrderNumber.ToString, dr.Item(SU.Fields.OrderNumber.ToString)), _
                New SqlParameter("@" & SU.Fields.ManualCheckNumber.ToString, dr.Item(SU.Fields.ManualCheckNumber.ToString)), _
                New SqlParameter("@" & SU.Fields.Updated.ToString, True), _
                New SqlParameter("@" & SU.Fields.Imported.ToString, False), _
                New SqlParameter("@" & SU.Fields.Active.ToString, True), _
                New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)).Tables(0).Rows(0).Item(SU.Fields.EmployeeDeductionUpdatesKey.ToString)
          ' Refreshes the local key so the employee deduction update below links to the new
          ' record.
          intEmployeeDeductionUpdatesKey = EVDERELNumbers.IntegerValue(dr, SU.Fields.EmployeeDeductionUpdatesKey.ToString)
        ElseIf intEmployeeDeductionUpdatesKey > 0 Then
          Dim drOld As DataRow = dsCurrentRecord.Tables(SU.Tables.PrEmployeeDeductionUpdates.ToString).Rows(0)
          If bolUpdateRecord Then
            ' Each field is checked against the stored row before the parameters below read dr, so
            ' any change the helper makes to dr is what gets sent.
            IfITemIsNull(dr, drOld, SU.Fields.AccountNumber)
            IfITemIsNull(dr, drOld, SU.Fields.GarnisheeKey)
            IfITemIsNull(dr, drOld, SU.Fields.LegalKey)
            IfITemIsNull(dr, drOld, SU.Fields.OrderNumber)
            IfITemIsNull(dr, drOld, SU.Fields.ManualCheckNumber)

            ParameterArray = _
             New SqlParameter() {New SqlParameter("@" & SU.Fields.EmployeeDeductionUpdatesKey.ToString, intEmployeeDeductionUpdatesKey), _
               New SqlParameter("@" & SU.Fields.GarnisheeKey.ToString, dr.Item(SU.Fields.GarnisheeKey.ToString)), _
               New SqlParameter("@" & SU.Fields.PrEmployeeKey.ToString, intEmployeeKey), _
               New SqlParameter("@" & SU.Fields.LegalKey.ToString, dr.Item(SU.Fields.LegalKey.ToString)), _
               New SqlParameter("@" & SU.Fields.AccountNumber.ToString, dr.Item(SU.Fields.AccountNumber.ToString)), _
               New SqlParameter("@" & SU.Fields.OrderNumber.ToString, dr.Item(SU.Fields.OrderNumber.ToString)), _
               New SqlParameter("@" & SU.Fields.ManualCheckNumber.ToString, dr.Item(SU.Fields.ManualCheckNumber.ToString)), _
               New SqlParameter("@" & SU.Fields.Updated.ToString, True), _
               New SqlParameter("@" & SU.Fields.Imported.ToString, False), _
               New SqlParameter("@" & SU.Fields.Active.ToString, True), _
               New SqlParameter("@Original_" & SU.Fields.LastUpdateBy.ToString, drOld.Item(SU.Fields.LastUpdateBy.ToString)), _
               New SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, drOld.Item(SU.Fields.LastUpdate.ToString)), _
               New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
            ' Stores the key returned by the update procedure back into dr.
            ' intEmployeeDeductionUpdatesKey is not refreshed here and keeps the value read before
            ' the update.
            dr.Item(SU.Fields.EmployeeDeductionUpdatesKey.ToString) = _
             JalnoRen.Data.SqlHelper.ExecuteDataset(tx, _
              CommandType.StoredProcedure, _
              SU.Procedures.Update.PrEmployeeDeductionUpdates.ToString, _
               ParameterArray).Tables(0).Rows(0).Item(SU.Fields.EmployeeDeductionUpdatesKey.ToString)
          End If
        End If

        ' A new deduction is inserted with the updates key taken from dr. That is the freshly
        ' inserted or returned key when one of the branches above ran; otherwise it is whatever
        ' the import row already held.
        If intEmployeeDeductionKey = 0 Then
          ParameterArray = _
             New SqlParameter() {New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, intEmployeeKey), _
              New SqlParameter("@" & SU.Fields.DeductionKey.ToString, intDeductionKey), _
              New SqlParameter("@" & SU.Fields.SpecialDeductionAmount.ToString, dr.Item(SU.Fields.SpecialDeductionAmount.ToString)), _
              New SqlParameter("@" & SU.Fields.EmployeeDeductionUpdatesKey.ToString, dr.Item(SU.Fields.EmployeeDeductionUpdatesKey.ToString)), _
              New SqlParameter("@" & SU.Fields.DeductionTotalsKey.ToString, dr.Item(SU.Fields.DeductionTotalsKey.ToString)), _
              New SqlParameter("@" & SU.Fields.EmployeeRecordOrderDeductionKey.ToString, dr.Item(SU.Fields.EmployeeRecordOrderDeductionKey.ToString)), _
              New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
          Dim dsEmployeeDeductionResult As DataSet = GetDataSet(SU.Procedures.Insert.PrEmployeeDeduction.ToString, ParameterArray, CommandType.StoredProcedure, tx)
          ' The new key replaces 0 so the deduction type steps below attach to the inserted
          ' deduction.
          intEmployeeDeductionKey = EVDERELNumbers.IntegerValue(dsEmployeeDeductionResult, SU.Fields.EmployeeDeductionKey.ToString)
          ParameterArray = _
              New SqlParameter() {New SqlParameter("@EmployeeKey", intEmployeeKey), _
                 New SqlParameter("@DeductionKey", intDeductionKey), _
                 New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
          ' Recalculation runs here only after an insert, not after an update of an existing
          ' deduction.
          ExecuteStoredProcedure(SU.Procedures.Process.PrEmployeeDeductionRecalculation.ToString, ParameterArray, tx)
        Else
          ' The stored deduction row supplies the Original_ values. SpecialDeductionAmount and
          ' DeductionTotalsKey go through the helper, but EmployeeRecordOrderDeductionKey is sent
          ' straight from dr.
          Dim drOld As DataRow = dsCurrentRecord.Tables(0).Rows(0)
          IfITemIsNull(dr, drOld, SU.Fields.SpecialDeductionAmount)
          IfITemIsNull(dr, drOld, SU.Fields.DeductionTotalsKey)

          ParameterArray = _
           New SqlParameter() {New SqlParameter("@" & SU.Fields.EmployeeDeductionKey.ToString, intEmployeeDeductionKey), _
             New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, intEmployeeKey), _
             New SqlParameter("@" & SU.Fields.DeductionKey.ToString, intDeductionKey), _
             New SqlParameter("@" & SU.Fields.EmployeeDeductionUpdatesKey.ToString, intEmployeeDeductionUpdatesKey), _
             New SqlParameter("@" & SU.Fields.SpecialDeductionAmount.ToString, dr.Item(SU.Fields.SpecialDeductionAmount.ToString)), _
             New SqlParameter("@" & SU.Fields.DeductionTotalsKey.ToString, dr.Item(SU.Fields.DeductionTotalsKey.ToString)), _
             New SqlParameter("@" & SU.Fields.EmployeeRecordOrderDeductionKey.ToString, dr.Item(SU.Fields.EmployeeRecordOrderDeductionKey.ToString)), _
             New SqlParameter("@Original_" & SU.Fields.LastUpdateBy.ToString, drOld.Item(SU.Fields.LastUpdateBy.ToString)), _
             New SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, drOld.Item(SU.Fields.LastUpdate.ToString)), _
             New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}

          ' A key of 0 or less is sent as DBNull rather than as a number. Index 3 is the
          ' EmployeeDeductionUpdatesKey parameter, after EmployeeDeductionKey at 0, EmployeeKey at
          ' 1 and DeductionKey at 2.
          If intEmployeeDeductionUpdatesKey <= 0 Then
            ParameterArray(3).Value = DBNull.Value
          End If
          ExecuteStoredProcedure(SU.Procedures.Update.PrEmployeeDeduction.ToString, ParameterArray, tx)
        End If

        ' A PrType of 0 skips all deduction type and interval work for this row.
        Dim intPrtype As Integer = EVDERELNumbers.IntegerValue(dr, SU.Fields.PrType.ToString)
        If Not intPrtype = 0 Then
          ' The Optional pass runs before the Mandatory pass. A row whose PrType is Both does the
          ' work in each pass; a row matching one type does it only in that pass.
          For Each intType As Integer In {NortaNix.SU.PrTypes.Optional, NortaNix.SU.PrTypes.Mandatory}
            If intType = intPrtype Or intPrtype = NortaNix.SU.PrTypes.Both Then
              Dim dtFromTable As DataTable = Nothing
              ' Mandatory reads the plain deduction types table, and Optional reads the table
              ' whose name adds the Options suffix. The intervals block below picks its table the
              ' same way.
              If intType = NortaNix.SU.PrTypes.Mandatory Then
                dtFromTable = dsCurrentRecord.Tables(SU.Tables.PrDeductionDeductionTypes.ToString)
              Else
                dtFromTable = dsCurrentRecord.Tables(SU.Tables.PrDeductionDeductionTypes.ToString & SU.AdditionalSelectInfo.Options.ToString)
              End If

              ' A result of 0 means this pass has no stored deduction type, so one is inserted
              ' with every setting from dr; otherwise the stored row is updated.
              Dim intPayrollDeductionTypeKey As Integer = EVDERELNumbers.IntegerValue(dtFromTable, SU.Fields.PrDeductionTypeKey.ToString)
              ' This stays False on insert, so intervals of other frequencies are deleted only
              ' when an existing deduction type is updated.
              Dim bolValuesChanged As Boolean = False

              If intPayrollDeductionTypeKey = 0 Then
                ParameterArray = _
                                  New SqlParameter() {New SqlParameter("@" & SU.Fields.EmployeeDeductionKey.ToString, intEmployeeDeductionKey), _
                                      New SqlParameter("@" & SU.Fields.PrType.ToString, intType), _
                                      New SqlParameter("@" & SU.Fields.ApplyAmount.ToString, dr.Item(SU.Fields.ApplyAmount.ToString)), _
                                      New SqlParameter("@" & SU.Fields.ApplyPercent.ToString, dr.Item(SU.Fields.ApplyPercent.ToString)), _
                                      New SqlParameter("@" & SU.Fields.ApplyMethodPaycheck.ToString, dr.Item(SU.Fields.ApplyMethodPaycheck.ToString)), _
                                      New SqlParameter("@" & SU.Fields.AnnualMax.ToString, dr.Item(SU.Fields.AnnualMax.ToString)), _
                                      New SqlParameter("@" & SU.Fields.LifetimeMax.ToString, dr.Item(SU.Fields.LifetimeMax.ToString)), _
                                      New SqlParameter("@" & SU.Fields.Active.ToString, dr.Item(SU.Fields.Active.ToString)), _
                                      New SqlParameter("@" & SU.Fields.StopAtMax.ToString, dr.Item(SU.Fields.StopAtMax.ToString)), _
                                      New SqlParameter("@" & SU.Fields.IgnoreImportIfZero.ToString, dr.Item(SU.Fields.IgnoreImportIfZero.ToString)), _
                                      New SqlParameter("@" & SU.Fields.IgnoreMaxIfNoAmount.ToString, dr.Item(SU.Fields.IgnoreMaxIfNoAmount.ToString)), _
                                      New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                Dim dsResultsPayrollDeductionType As DataSet = GetDataSet(SU.Procedures.Insert.PrDeductionTypes.ToString, ParameterArray, CommandType.StoredProcedure, tx)
                intPayrollDeductionTypeKey = EVDERELNumbers.IntegerValue(dsResultsPayrollDeductionType, SU.Fields.PrDeductionTypeKey.ToString)
              Else
                Dim drOld As DataRow = dtFromTable.Rows(0)
                ' Only the ApplyAmount check decides bolValuesChanged. When the helper's result is
                ' False, the negation makes it True and the interval cleanup below runs.
                bolValuesChanged = Not IfITemIsNull(dr, drOld, SU.Fields.ApplyAmount)
                IfITemIsNull(dr, drOld, SU.Fields.ApplyPercent)
                IfITemIsNull(dr, drOld, SU.Fields.ApplyMethodPaycheck)
                IfITemIsNull(dr, drOld, SU.Fields.AnnualMax)
                IfITemIsNull(dr, drOld, SU.Fields.LifetimeMax)
                ' The four flag fields go through IfItemIsFalse rather than IfITemIsNull before
                ' being sent.
                IfItemIsFalse(dr, drOld, SU.Fields.Active)
                IfItemIsFalse(dr, drOld, SU.Fields.StopAtMax)
                IfItemIsFalse(dr, drOld, SU.Fields.IgnoreImportIfZero)
                IfItemIsFalse(dr, drOld, SU.Fields.IgnoreMaxIfNoAmount)

                ParameterArray = New SqlParameter() {New SqlParameter("@" & SU.Fields.PrDeductionTypeKey.ToString, intPayrollDeductionTypeKey), _
                    New SqlParameter("@" & SU.Fields.EmployeeDeductionKey.ToString, intEmployeeDeductionKey), _
                    New SqlParameter("@" & SU.Fields.PrType.ToString, intType), _
                    New SqlParameter("@" & SU.Fields.ApplyAmount.ToString, dr.Item(SU.Fields.ApplyAmount.ToString)), _
                    New SqlParameter("@" & SU.Fields.ApplyPercent.ToString, dr.Item(SU.Fields.ApplyPercent.ToString)), _
                    New SqlParameter("@" & SU.Fields.ApplyMethodPaycheck.ToString, dr.Item(SU.Fields.ApplyMethodPaycheck.ToString)), _
                    New SqlParameter("@" & SU.Fields.AnnualMax.ToString, dr.Item(SU.Fields.AnnualMax.ToString)), _
                    New SqlParameter("@" & SU.Fields.LifetimeMax.ToString, dr.Item(SU.Fields.LifetimeMax.ToString)), _
                    New SqlParameter("@" & SU.Fields.Active.ToString, dr.Item(SU.Fields.Active.ToString)), _
                    New SqlParameter("@" & SU.Fields.StopAtMax.ToString, dr.Item(SU.Fields.StopAtMax.ToString)), _
                    New SqlParameter("@" & SU.Fields.IgnoreImportIfZero.ToString, dr.Item(SU.Fields.IgnoreImportIfZero.ToString)), _
                    New SqlParameter("@" & SU.Fields.IgnoreMaxIfNoAmount.ToString, dr.Item(SU.Fields.IgnoreMaxIfNoAmount.ToString)), _
                    New SqlParameter("@Original_" & SU.Fields.LastUpdateBy.ToString, drOld.Item(SU.Fields.LastUpdateBy.ToString)), _
                    New SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, drOld.Item(SU.Fields.LastUpdate.ToString)), _
                    New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                ExecuteStoredProcedure(SU.Procedures.Update.PrDeductionTypes.ToString, ParameterArray, tx)
              End If

              ' A row with no PrFrequencyKey skips interval work entirely, including the cleanup
              ' of other frequencies.
              If Not dr.Item(SU.Fields.PrFrequencyKey.ToString) Is DBNull.Value Then
                Dim dtFrequencies As DataTable = Nothing
                If intType = NortaNix.SU.PrTypes.Mandatory Then
                  dtFrequencies = dsCurrentRecord.Tables(SU.Tables.PrDeductionIntervals.ToString)
                Else
                  dtFrequencies = dsCurrentRecord.Tables(SU.Tables.PrDeductionIntervals.ToString & SU.AdditionalSelectInfo.Options.ToString)
                End If
                Dim intFrequencyKey As Integer = EVDERELNumbers.IntegerValue(dr, SU.Fields.PrFrequencyKey.ToString)
                Dim dvIntervals As DataView = New DataView(dtFrequencies)
                ' For a frequency key of 3, the filter reads PrFrequencyKey=3 And not
                ' PrDeductionIntervalKey is null. It keeps stored rows of that frequency that
                ' carry an interval key.
                dvIntervals.RowFilter = SU.Fields.PrFrequencyKey.ToString & "=" & intFrequencyKey.ToString & " And not " & SU.Fields.PrDeductionIntervalKey.ToString & " is null "

                ' No match inserts an interval. A match updates only the first matching row, so
                ' any further rows with the same frequency are left as they are.
                If dvIntervals.Count = 0 Then 'Insert
                  ParameterArray = New SqlParameter() {New SqlParameter("@" & SU.Fields.PrDeductionTypeKey.ToString, intPayrollDeductionTypeKey), _
                      New SqlParameter("@" & SU.Fields.PrFrequencyKey.ToString, intFrequencyKey), _
                      New SqlParameter("@" & SU.Fields.Begin.ToString, dr.Item(SU.Fields.Begin.ToString)), _
                      New SqlParameter("@" & SU.Fields.Frequency.ToString, dr.Item(SU.Fields.Frequency.ToString)), _
                      New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                  ' The inserted interval is not in dvIntervals, which views tables read before
                  ' any writes, so the delete loop below cannot remove it.
                  Dim dsDeductionTypes As DataSet = GetDataSet(SU.Procedures.Insert.PrDeductionIntervals.ToString, ParameterArray, CommandType.StoredProcedure, tx)
                Else
                  Dim drOld As DataRow = dvIntervals.Item(0).Row
                  ParameterArray = New SqlParameter() {New SqlParameter("@" & SU.Fields.PrDeductionIntervalKey.ToString, drOld.Item(SU.Fields.PrDeductionIntervalKey.ToString)), _
                     New SqlParameter("@" & SU.Fields.PrDeductionTypeKey.ToString, intPayrollDeductionTypeKey), _
                     New SqlParameter("@" & SU.Fields.PrFrequencyKey.ToString, intFrequencyKey), _
                     New SqlParameter("@" & SU.Fields.Begin.ToString, dr.Item(SU.Fields.Begin.ToString)), _
                     New SqlParameter("@" & SU.Fields.Frequency.ToString, dr.Item(SU.Fields.Frequency.ToString)), _
                     New SqlParameter("@Original_" & SU.Fields.LastUpdateBy.ToString, drOld.Item(SU.Fields.LastUpdateBy.ToString)), _
                     New SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, drOld.Item(SU.Fields.LastUpdate.ToString)), _
                     New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                  ExecuteStoredProcedure(SU.Procedures.Update.PrDeductionIntervals.ToString, ParameterArray, tx)
                End If
                'Delete Employee Intervals
                If bolValuesChanged Then
                  ' Reuses the same view with the opposite filter. For frequency 3 it keeps stored
                  ' intervals of every other frequency, and each of those is deleted.
                  dvIntervals.RowFilter = SU.Fields.PrFrequencyKey.ToString & "<>" & intFrequencyKey.ToString & " And not " & SU.Fields.PrDeductionIntervalKey.ToString & " is null "
                  For Each dv As DataRowView In dvIntervals
                    ParameterArray = New SqlParameter() {New SqlParameter("@" & SU.Fields.PrDeductionIntervalKey.ToString, dv.Item(SU.Fields.PrDeductionIntervalKey.ToString)), _
                        New SqlParameter("@Original_" & SU.Fields.LastUpdateBy.ToString, dv.Item(SU.Fields.LastUpdateBy.ToString)), _
                        New SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, dv.Item(SU.Fields.LastUpdate.ToString)), _
                        New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                    ExecuteStoredProcedure(SU.Procedures.Delete.PrDeductionIntervals.ToString, ParameterArray, tx)
                  Next
                End If
              End If
            End If
          Next
        End If
      Next
      ' The commit happens once, after every row, so a failure on any row also rolls back the rows
      ' already written.
      tx.Commit()
      Return results
    Catch ex As Exception
      ' tx is Nothing when opening the connection or starting the transaction failed, leaving
      ' nothing to roll back.
      If Not tx Is Nothing Then tx.Rollback()
      Return SystemExceptionMessage(ex)
    Finally
      ' Runs after either return path: it closes the connection if it is still open and disposes
      ' it in every case.
      If Not cnSource Is Nothing AndAlso Not cnSource.State = ConnectionState.Closed Then cnSource.Close()
      cnSource.Dispose()
    End Try
  End Function
#End Region
#End Region
End Class
