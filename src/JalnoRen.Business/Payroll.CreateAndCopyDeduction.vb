' Writes payroll deduction and tax cross-reference changes to the database through stored
' procedures, plus two read-only employee lookups. Each writing method opens its own connection,
' starts one serializable transaction and sends every call through it, so a batch either commits
' whole or is rolled back whole. Each writing method returns an UpdateResults that stays at its
' zero/empty default on success. On any exception it is replaced by SystemExceptionMessage output,
' and the connection is closed if open and disposed in Finally. CreateNewDeduction and
' CopyExistingDeduction both loop over selected employee rows and call EmployeeDeductionInsert on
' the shared transaction before running a per-employee process procedure.
Option Compare Text

Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports EVDEREL
Imports JalnoRen.SasControls
Imports System.Reflection
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win
Imports NortaNix

Partial Public Class Payroll
  Inherits SasBusiness

#Region "Payroll PayrollEntries Update"

  ''' <summary>
  ''' With an empty dictionary, one call updates by employee key. Otherwise there is one call per
  ''' wage cross-reference key, reading the Boolean array's element 0 as the plan-owner flag and
  ''' element 1 as the spouse flag. For example, {12: {True, False}, 15: {False, True}} makes two
  ''' calls, and if either fails both are rolled back. An array shorter than two elements throws
  ''' inside the Try and becomes an error result.
  ''' </summary>
  Public Function PPEntriesUpdateTaxXrefs(ByVal TaxKey As Integer,
                            ByVal EmployeeKey As Integer,
                            ByVal EmployeeWageKeys As Dictionary(Of Integer, Boolean())) As NortaNix.UpdateResults

    'Create a database connection and transaction.
    Dim insertConn As New SqlConnection(ConnectionString())
    ' Starts as Nothing so Catch can tell whether BeginTransaction was reached before trying to
    ' roll back.
    Dim insertTrans As SqlTransaction = Nothing

    ' Returned unchanged when no exception occurs, so callers treat this default as success.
    Dim results As New NortaNix.UpdateResults(0, "")

    Try
      insertConn.Open()
      ' Serializable isolation keeps locks on everything read or written until commit, so a long
      ' dictionary or selection holds them for the whole loop.
      insertTrans = insertConn.BeginTransaction(IsolationLevel.Serializable)

      ' A Nothing dictionary throws here and is reported through results rather than thrown to the
      ' caller.
      If EmployeeWageKeys.Count = 0 Then
        SqlHelper.ExecuteNonQuery(insertTrans, CommandType.StoredProcedure, NortaNix.SU.Procedures.Update.PPEntriesWageXRefTax.ToString,
          New SqlParameter("@" & NortaNix.SU.Fields.Employee_Key.ToString, EmployeeKey),
          New SqlParameter("@" & NortaNix.SU.Fields.Tax_Key.ToString, TaxKey),
          New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey))
      Else
        For Each EmployeeWageKey As KeyValuePair(Of Integer, Boolean()) In EmployeeWageKeys
          SqlHelper.ExecuteNonQuery(insertTrans, CommandType.StoredProcedure, NortaNix.SU.Procedures.Update.PPEntriesWageXRefTax.ToString,
            New SqlParameter("@" & NortaNix.SU.Fields.PPEntriesWageXRef_Key.ToString, EmployeeWageKey.Key),
            New SqlParameter("@" & NortaNix.SU.Fields.Tax_Key.ToString, TaxKey),
            New SqlParameter("@" & NortaNix.SU.Fields.PPEntriesWageXRef_IsPlanOwner.ToString, EmployeeWageKey.Value()(0)),
            New SqlParameter("@" & NortaNix.SU.Fields.PPEntriesWageXRef_IsSpouse.ToString, EmployeeWageKey.Value()(1)),
            New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey))
        Next
      End If


      'Commit
      If insertTrans IsNot Nothing Then insertTrans.Commit()

    Catch ex As Exception
      ' Exceptions are not rethrown; callers must inspect the returned results to detect failure.
      results = SystemExceptionMessage(ex)
      'Rollback the transaction
      If insertTrans IsNot Nothing Then insertTrans.Rollback()
    Finally
      ' The State check covers the case where Open itself failed and the connection never opened.
      If insertConn IsNot Nothing AndAlso insertConn.State <> ConnectionState.Closed Then
        insertConn.Close()
      End If
      insertConn.Dispose()
    End Try

    Return results

  End Function

#End Region

#Region "Payroll CopyNew Dialog"

  ''' <summary>
  ''' Looks up the employee by key and returns the IsActive flag read by EVDERELMisc.BooleanValue.
  ''' When ValidateImportColumns is set and a row was found, it also copies name and SSN into the
  ''' grid row and marks four cells as validated. Every exception is swallowed. A failure before the
  ''' assignment returns False, while a failure in the grid updates keeps the flag already assigned.
  ''' </summary>
  Private Function EmployeeIsActive(ByVal suGrid1 As SuGrid, ByVal GridRow As UltraGridRow, ByVal EmployeeKey As Integer, ByVal ValidateImportColumns As Boolean) As Boolean
    Try
      Dim EmployeeRow As DataRow = GetDataRow(NortaNix.SU.Procedures.LookUp.Employee.ToString(), "@Key", EmployeeKey)

      EmployeeIsActive = EVDERELMisc.BooleanValue(EmployeeRow, NortaNix.SU.Fields.IsActive.ToString)

      'these validations are called so that the employee name and 
      'Active control are populated.
      If EmployeeRow IsNot Nothing Then
        If ValidateImportColumns Then
          ' The key cell is marked valid before the name and SSN values are written, then those
          ' cells and the active cell are marked valid as well.
          suGrid1.ValidationChange(GridRow.Cells(NortaNix.SU.Fields.Employee_Key.ToString), "", ValidationCodes.User_ValidateOk)
          GridRow.Cells(NortaNix.SU.Fields.Employee_LastNameFirstName.ToString).SetValue(EmployeeRow.Item(NortaNix.SU.Fields.Employee_LastNameFirstName.ToString), True)
          GridRow.Cells(NortaNix.SU.Fields.Employee_SSN.ToString).SetValue(EmployeeRow.Item(NortaNix.SU.Fields.Employee_SSN.ToString), True)

          suGrid1.ValidationChange(GridRow.Cells(NortaNix.SU.Fields.Employee_LastNameFirstName.ToString), "", ValidationCodes.User_ValidateOk)
          suGrid1.ValidationChange(GridRow.Cells(NortaNix.SU.Fields.Employee_SSN.ToString), "", ValidationCodes.User_ValidateOk)
          suGrid1.ValidationChange(GridRow.Cells(NortaNix.SU.Fields.Employee_IsActive.ToString), "", ValidationCodes.User_ValidateOk)
        End If
      End If
    Catch ex As Exception
    End Try

  End Function

  Public Function EmployeeCount(ByVal TypeName As String, ByVal Key As Long) As Integer

    Try
      Dim params As SqlParameter() = Nothing
      If TypeName <> "" Then
        params = New SqlParameter() {New SqlParameter("@Type", TypeName),
             New SqlParameter("@Key", Key)}
      End If
      Return CInt(SqlHelper.ExecuteScalar(ConnectionString(),
       CommandType.StoredProcedure, NortaNix.SU.Procedures.Count.Employee.ToString, params))

    Catch ex As Exception
      LogSystemException(ex, MethodInfo.GetCurrentMethod().Name, "")
    End Try

  End Function


  ''' <summary>
  ''' Adds the deduction to every employee in the view. For each row it inserts through
  ''' EmployeeDeductionInsert, passing Nothing for the existing-deductions view, and then runs the
  ''' new-deduction process procedure. Both steps use the one transaction, so a failure on any
  ''' employee undoes all employees.
  ''' </summary>
  Public Function CreateNewDeduction(ByVal SelectedDataView As DataView,
                                     ByVal DeductionKey As Integer,
                                     ByVal EmployeeDeductionDataset As DataSet) As NortaNix.UpdateResults

    'Create a database connection and transaction.
    Dim insertConn As New SqlConnection(ConnectionString())
    Dim insertTrans As SqlTransaction = Nothing

    Dim results As New NortaNix.UpdateResults(0, "")

    Try
      insertConn.Open()
      insertTrans = insertConn.BeginTransaction(IsolationLevel.Serializable)

      Dim EmployeeKey As Integer
      For Each drv As DataRowView In SelectedDataView
        ' Prefers the EmployeeKey column when the view's table has it and falls back to
        ' Employee_Key. A missing or DBNull value makes CInt throw, which rolls back the whole
        ' batch.
        If SelectedDataView.Table.Columns.IndexOf(NortaNix.SU.Fields.EmployeeKey.ToString) >= 0 Then
          EmployeeKey = CInt(drv.Item(NortaNix.SU.Fields.EmployeeKey.ToString))
        Else
          EmployeeKey = CInt(drv.Item(NortaNix.SU.Fields.Employee_Key.ToString))
        End If

        ' The insert must come before the process procedure, which runs against the row just
        ' written in this transaction.
        EmployeeDeductionInsert(insertTrans, EmployeeKey, DeductionKey, EmployeeDeductionDataset, Nothing)

        SqlHelper.ExecuteNonQuery(insertTrans, CommandType.StoredProcedure, NortaNix.SU.Procedures.Process.EmployeeDeductionNew.ToString,
          New SqlParameter("@DeductionKey", DeductionKey),
          New SqlParameter("@EmployeeKey", EmployeeKey),
          New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey))
      Next

      'Commit
      If insertTrans IsNot Nothing Then insertTrans.Commit()

    Catch ex As Exception
      results = SystemExceptionMessage(ex)
      'Rollback the transaction
      If insertTrans IsNot Nothing Then insertTrans.Rollback()
    Finally
      If insertConn IsNot Nothing AndAlso insertConn.State <> ConnectionState.Closed Then
        insertConn.Close()
      End If
      insertConn.Dispose()
    End Try

    Return results

  End Function

  ''' <summary>
  ''' Moves each selected employee from OldDeductionKey to DeductionKey. It can optionally
  ''' inactivate the old employee-deduction rows, then inserts the new one and runs the copy process
  ''' procedure, all in one transaction.
  ''' </summary>
  Public Function CopyExistingDeduction(ByVal SelectedDataview As DataView,
                                        ByVal OldDeductionKey As Integer,
                                        ByVal DeductionKey As Integer,
                                        ByVal InactivateOld As Boolean) As NortaNix.UpdateResults
    'Create a database connection and transaction.
    Dim insertConn As New SqlConnection(ConnectionString())
    Dim insertTrans As SqlTransaction = Nothing

    Dim results As New NortaNix.UpdateResults(0, "")

    Try
      ' get deduction info
      Dim DeductionRow As DataRow = GetDataRow(NortaNix.SU.Procedures.Select.Deduction.ToString(), "@Key", DeductionKey)
      Dim CopyDeduction2 As Boolean

      ' CopyDeduction2 stays False unless the deduction's IsCopyContribution flag is set or its
      ' deduction-key field equals 1046. It is then sent as @CopyDeduction2Key for every employee.
      If EVDERELMisc.BooleanValue(DeductionRow, NortaNix.SU.Fields.IsCopyContribution.ToString) OrElse
         EVDERELNumbers.IntegerValue(DeductionRow, NortaNix.SU.Fields.EmployeeDeduction_DeductionKey.ToString) = 1046 Then
        CopyDeduction2 = True
      End If

      ' find employees that have deductions of the same name that are assigned to any employees
      Dim ExistingDV As DataView = GetDataView(NortaNix.SU.Procedures.Search.DeductionExisting.ToString(), New SqlParameter() {
              New SqlParameter("@OldDeductionKey", OldDeductionKey),
              New SqlParameter("@NewDeductionKey", DeductionKey)})

      insertConn.Open()
      insertTrans = insertConn.BeginTransaction(IsolationLevel.Serializable)

      Dim EmployeeKey As Integer
      For Each drv As DataRowView In SelectedDataview
        EmployeeKey = EVDERELNumbers.IntegerValue(drv.Row, NortaNix.SU.Fields.Employee_Key.ToString)
        ' Reads Employee_Key first and falls back to the EmployeeKey column only when that read
        ' yields 0.
        If EmployeeKey = 0 Then EmployeeKey = EVDERELNumbers.IntegerValue(drv.Row, NortaNix.SU.Fields.EmployeeKey.ToString)
        ' get existing deduction rows
        Dim EmployeeDeductionDS As DataSet = GetDataSet(NortaNix.SU.Procedures.Select.EmployeeDeduction.ToString(),
              New SqlParameter() {
              New SqlParameter("@EmployeeKey", EmployeeKey),
              New SqlParameter("@DeductionKey", OldDeductionKey)},
              CommandType.StoredProcedure, insertTrans)

        ' The old-deduction rows for this employee are read inside the same transaction, so
        ' changes made earlier in this batch are visible to them.
        If InactivateOld Then
          ' Two passes: i = 0 reads the plain EmployeeDeduction table and i = 1 reads the same
          ' name with the CopyEmployeeDeduction suffix. If either table is absent from the
          ' DataSet, the Tables lookup gives Nothing and the batch rolls back.
          For i As Integer = 0 To 1
            Dim AdditionalInfo As String = ""
            If i = 1 Then
              AdditionalInfo = NortaNix.SU.AdditionalSelectInfo.CopyEmployeeDeduction.ToString
            End If

            Dim EmployeeDeductionDT As DataTable = EmployeeDeductionDS.Tables(NortaNix.SU.Tables.EmployeeDeduction.ToString & AdditionalInfo)
            ' Only the first row of each table is considered, and only when it is active; any
            ' later rows are left as they are.
            If EmployeeDeductionDT.Rows.Count > 0 AndAlso EVDERELMisc.BooleanValue(EmployeeDeductionDT.Rows(0), NortaNix.SU.Fields.IsActive.ToString) Then

              ' The update resends the row's stored values and changes only IsActive to False,
              ' with Original_ parameters carrying the current identifier and amount.
              Dim row As DataRow = EmployeeDeductionDT.Rows(0)
              ' inactivate old employee deduction
              SqlHelper.ExecuteNonQuery(insertTrans, CommandType.StoredProcedure, NortaNix.SU.Procedures.Update.EmployeeDeduction.ToString,
                 New SqlParameter("@" & NortaNix.SU.Fields.EmployeeDeduction_Key.ToString, row.Item(NortaNix.SU.Fields.EmployeeDeduction_Key.ToString)),
                 New SqlParameter("@" & NortaNix.SU.Fields.EmployeeDeduction_EmployeeKey.ToString, row.Item(NortaNix.SU.Fields.EmployeeDeduction_EmployeeKey.ToString)),
                 New SqlParameter("@" & NortaNix.SU.Fields.EmployeeDeduction_CheckDeducted.ToString, row.Item(NortaNix.SU.Fields.EmployeeDeduction_CheckDeducted.ToString)),
                 New SqlParameter("@" & NortaNix.SU.Fields.EmployeeDeduction_DeductionKey.ToString, row.Item(NortaNix.SU.Fields.EmployeeDeduction_DeductionKey.ToString)),
                 New SqlParameter("@" & NortaNix.SU.Fields.EmployeeDeduction_DeductionAmount.ToString, row.Item(NortaNix.SU.Fields.EmployeeDeduction_DeductionAmount.ToString)),
                 New SqlParameter("@" & NortaNix.SU.Fields.EmployeeDeduction_EmployerContributionAmount.ToString, row.Item(NortaNix.SU.Fields.EmployeeDeduction_EmployerContributionAmount.ToString)),
                 New SqlParameter("@" & NortaNix.SU.Fields.EmployeeDeduction_Notes.ToString, row.Item(NortaNix.SU.Fields.EmployeeDeduction_Notes.ToString)),
                 New SqlParameter("@" & NortaNix.SU.Fields.EmployeeDeduction_TimeStamp.ToString, row.Item(NortaNix.SU.Fields.EmployeeDeduction_TimeStamp.ToString)),
                 New SqlParameter("@" & NortaNix.SU.Fields.IsActive.ToString, False),
                 New SqlParameter("@" & NortaNix.SU.Fields.EmployeeDeduction_CustomIdentifier.ToString, row.Item(NortaNix.SU.Fields.EmployeeDeduction_CustomIdentifier.ToString)),
                 New SqlParameter("@" & NortaNix.SU.Fields.EmployeeDeduction_SignedDate.ToString, row.Item(NortaNix.SU.Fields.EmployeeDeduction_SignedDate.ToString)),
                 New SqlParameter("@" & NortaNix.SU.Fields.EmployeeDeduction_AmountLastModifyYear.ToString, row.Item(NortaNix.SU.Fields.EmployeeDeduction_AmountLastModifyYear.ToString)),
                 New SqlParameter("@Original_" & NortaNix.SU.Fields.CustomIdentifier.ToString, row.Item(NortaNix.SU.Fields.CustomIdentifier.ToString)),
                 New SqlParameter("@Original_" & NortaNix.SU.Fields.DeductionAmount.ToString, row.Item(NortaNix.SU.Fields.DeductionAmount.ToString)),
                 New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey))

              row = Nothing
            End If
          Next
        End If

        ' insert new employee deduction
        EmployeeDeductionInsert(insertTrans, EmployeeKey, DeductionKey, EmployeeDeductionDS, ExistingDV)

        ' Runs after the insert so the copy procedure can work with both the old and new deduction
        ' keys for this employee.
        SqlHelper.ExecuteNonQuery(insertTrans, CommandType.StoredProcedure, NortaNix.SU.Procedures.Process.EmployeeDeductionCopy.ToString,
              New SqlParameter("@OldDeductionKey", OldDeductionKey),
              New SqlParameter("@NewDeductionKey", DeductionKey),
              New SqlParameter("@EmployeeKey", EmployeeKey),
              New SqlParameter("@CopyDeduction2Key", CopyDeduction2),
              New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey))
      Next

      'Commit
      If insertTrans IsNot Nothing Then insertTrans.Commit()

    Catch ex As Exception
      ' A failure for any employee rolls back every inactivation and insert made earlier in the
      ' batch.
      results = SystemExceptionMessage(ex)
      'Rollback the transaction
      If insertTrans IsNot Nothing Then insertTrans.Rollback()
    Finally
      If insertConn IsNot Nothing AndAlso insertConn.State <> ConnectionState.Closed Then
        insertConn.Close()
      End If
      insertConn.Dispose()
    End Try

    Return results

  End Function

#End Region

End Class
