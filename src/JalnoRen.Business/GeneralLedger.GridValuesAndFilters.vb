' Adjusts general-ledger grid rows after editing and supplies the filters used when a lookup
' column is searched. SaveAdditionalValues branches on the grid's table name. Account grids on the
' bank reconcile form may re-enable the post-batch row. Entry-style grids either drop rows without
' an account or rewrite Debit and Credit and stamp batch and journal values. SearchColumnFilters
' maps a column key to filter conditions, preferring filters already saved on the grid, and hands
' any unmatched key to the base class. Option Compare Text makes every string comparison here
' case-insensitive, including the Select Case matches on table, form and column names.
Option Compare Text

Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls
Imports EVDEREL
Imports NortaNix
Imports System.Data.SqlClient
Imports System.Reflection
Imports SasBaseClasses
Imports Infragistics.Win.UltraWinGrid

Partial Public Class GeneralLedger : Inherits SasBusiness

   ''' <summary>
   ''' The extra-values row is cast to dsImport.AdditionalValuesRow only in the entry branch, so
   ''' callers for those tables must pass that row type; any failure is logged by the catch block
   ''' and not rethrown.
   ''' </summary>
   Friend Overrides Sub SaveAdditionalValues(ByRef suGrid1 As JalnoRen.SasControls.SuGrid, ByVal drExtraValues As System.Data.DataRow)
      Try
         '*********************************************************************************************
         'Description: Add the derived data to the row
         '*********************************************************************************************
         With suGrid1
            ' The table name identifies which search or select procedure filled the grid, and it
            ' decides which adjustments apply.
            Select Case .DataView.Table.TableName
               Case SU.Procedures.Search.GL_Account.ToString
                  ' An empty account grid is left as is.
                  If .Rows.Count > 0 Then
                     Select Case suGrid1.OwnerName
                        Case NortaNix.SU.Forms.BankReconcileSelect.ToString
                           '*************************************************************************************
                           'find the first bank account that is allowed
                           '*************************************************************************************
                           For i As Integer = 0 To .Rows.Count - 1
                              ' Scans for the first row marked as either bank filter; rows with
                              ' any other FilterDesc are skipped.
                              Select Case .Rows(i).Cells(NortaNix.SU.Fields.FilterDesc.ToString).Text
                                 Case NortaNix.SU.Fields.BankReconcileSelectBank.ToString, SU.Fields.BankReconcileSelectBank2.ToString
                                    ' Only a bank row that is not disallowed unlocks the post
                                    ' batch account; a DBNull in this cell cannot convert to
                                    ' Boolean and ends in the catch block.
                                    If Not CType(.Rows(i).Cells(SU.Fields.DisallowNextTransaction.ToString).Value, Boolean) Then
                                       '*************************************************************************************
                                       'then allow the postbatch account
                                       '*************************************************************************************
                                       For i1 As Integer = 0 To .Rows.Count - 1
                                          If .Rows(i1).Cells(NortaNix.SU.Fields.FilterDesc.ToString).Text = NortaNix.SU.Fields.PostBatch.ToString Then
                                             .Rows(i1).Cells(NortaNix.SU.Fields.DisallowNextTransaction.ToString).Value = False
                                             .Rows(i1).Update()
                                             Exit For
                                          End If
                                       Next
                                       ' Stops the outer scan, so at most one enabling pass runs;
                                       ' if no bank row is allowed, the PostBatch row keeps its
                                       ' current flag.
                                       Exit For
                                    End If
                              End Select
                           Next
                     End Select
                  End If

               ' GL_Net is handled only for its search procedure and GL_Recurring only for its
               ' select procedure.
               Case SU.Procedures.Search.GL_Entry.ToString, SU.Procedures.Select.GL_Entry.ToString, SU.Procedures.Search.GL_BeginningBalance.ToString, SU.Procedures.Select.GL_BeginningBalance.ToString, SU.Procedures.Search.GL_Override.ToString, SU.Procedures.Select.GL_Override.ToString, SU.Procedures.Search.GL_Net.ToString, SU.Procedures.Select.GL_Recurring.ToString
                  Select Case .ParentForm.Name
                     Case SU.Forms.RecurringLedger.ToString
                        '*****************************************************************************************
                        'remove the rows without an account
                        '*****************************************************************************************
                        For i As Integer = .DataView.Count - 1 To 0 Step -1
                           If .DataView.Item(i)(SU.Fields.GL_AccountDesc.ToString) Is System.DBNull.Value Then
                              .DataView.Item(i).Delete()
                           End If
                        Next

                     Case Else
                        '*****************************************************************************************
                        'get the necessary values
                        '*****************************************************************************************
                        Dim oDv As New DataView
                        oDv.Table = .DataView.Table
                        Dim drAdditionalValues As dsImport.AdditionalValuesRow = CType(drExtraValues, dsImport.AdditionalValuesRow)
                        Dim bIsDebit As Boolean
                        Dim bIsOk As Boolean = True
                        Dim iAmount As Decimal
                        For Each drv As DataRowView In oDv
                           Dim dr As DataRow = drv.Row
                           ' Unchanged rows keep their stored Debit and Credit; only new or edited
                           ' rows are rewritten.
                           Select Case dr.RowState
                              Case DataRowState.Added, DataRowState.Modified
                                 ' IsDebit and Amount are the default inputs, later overridden per
                                 ' table.
                                 bIsDebit = EVDERELMisc.BooleanValue(dr, SU.Fields.IsDebit.ToString)
                                 iAmount = EVDERELNumbers.DecimalValue(dr, SU.Fields.Amount.ToString)
                                 ' The table name is fixed for the whole loop, so every row takes
                                 ' the same case and bIsOk, set once before the loop, stays
                                 ' consistent.
                                 Select Case suGrid1.DataView.Table.TableName
                                    Case SU.Procedures.Search.GL_Entry.ToString, SU.Procedures.Select.GL_Entry.ToString
                                       ' Assigning Nothing to a Boolean gives False, so entry rows
                                       ' are always passed to DebitValue and CreditValue with
                                       ' False.
                                       bIsDebit = Nothing
                                    Case SU.Procedures.Search.GL_BeginningBalance.ToString
                                       '*************************************************************************************
                                       'for the detail we are not selecting so we know the date
                                       '*************************************************************************************
                                       dr.Item(SU.Fields.EntryDate.ToString) = drAdditionalValues.EntryDate
                                       dr.Item(SU.Fields.Description.ToString) = "Beginning Balance"
                                       ' Beginning-balance search rows take the net Debit minus
                                       ' Credit path below instead of the IsDebit and Amount
                                       ' split.
                                       bIsOk = False
                                    Case SU.Procedures.Select.GL_BeginningBalance.ToString
                                       dr.Item(SU.Fields.EntryDate.ToString) = drAdditionalValues.EntryDate
                                       dr.Item(SU.Fields.Description.ToString) = "Beginning Balance"
                                       ' Selected beginning-balance rows use the net path only on
                                       ' the Memorize form; elsewhere they use IsDebit and Amount.
                                       bIsOk = suGrid1.ParentForm.Name <> SU.Forms.Memorize.ToString
                                    Case SU.Procedures.Search.GL_Override.ToString, SU.Procedures.Select.GL_Override.ToString
                                       '*************************************************************************************
                                       'usually an override so reverse it
                                       '*************************************************************************************
                                       bIsDebit = Not bIsDebit
                                       dr.Item(SU.Fields.EntryDate.ToString) = drAdditionalValues.EntryDate
                                    Case SU.Procedures.Search.GL_Net.ToString
                                       ' Nothing assigns False, so net rows also use the Debit
                                       ' minus Credit path.
                                       bIsOk = Nothing
                                    ' Recurring rows keep bIsOk True and the IsDebit value read
                                    ' from the row.
                                    Case SU.Procedures.Select.GL_Recurring.ToString
                                 End Select

                                 If Not bIsOk Then
                                    ' Collapses both columns into one side, for example Debit 150
                                    ' and Credit 40 give 110.
                                    iAmount = EVDERELNumbers.DecimalValue(dr, SU.Fields.Debit.ToString) - EVDERELNumbers.DecimalValue(dr, SU.Fields.Credit.ToString)
                                    If iAmount > 0 Then
                                       ' A positive net, 110 in that example, stays in Debit and
                                       ' Credit is cleared.
                                       dr.Item(SU.Fields.Debit.ToString) = iAmount
                                       dr.Item(SU.Fields.Credit.ToString) = System.DBNull.Value
                                    ElseIf iAmount < 0 Then
                                       dr.Item(SU.Fields.Debit.ToString) = System.DBNull.Value
                                       ' A negative net is moved to Credit as a positive number,
                                       ' for example Debit 20 and Credit 50 give Credit 30.
                                       dr.Item(SU.Fields.Credit.ToString) = -iAmount
                                    Else
                                       ' A zero net clears both columns rather than storing zeros.
                                       dr.Item(SU.Fields.Debit.ToString) = System.DBNull.Value
                                       dr.Item(SU.Fields.Credit.ToString) = System.DBNull.Value
                                    End If
                                 Else
                                    ' The single Amount is split through DebitValue and
                                    ' CreditValue according to the debit flag.
                                    dr.Item(SU.Fields.Debit.ToString) = DebitValue(bIsDebit, iAmount)
                                    dr.Item(SU.Fields.Credit.ToString) = CreditValue(bIsDebit, iAmount)
                                 End If
                                 ' Every processed row, whichever case it took, gets the batch key
                                 ' and takes its journal type from LookUpKey1 of the extra-values
                                 ' row.
                                 dr.Item(SU.Fields.BatchKey.ToString) = drAdditionalValues.BatchKey
                                 dr.Item(SU.Fields.JournalType.ToString) = drAdditionalValues.LookUpKey1
                           End Select
                        Next
                  End Select

            End Select
         End With
      Catch oException As System.Exception
         ' Rows already changed before an exception stay changed, since nothing is rolled back.
         LogSystemException(oException, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
      End Try
   End Sub

   ''' <summary>
   ''' Returns the conditions a lookup must meet for the given column; Nothing means no restriction,
   ''' and keys with no returned filter defer to the base class.
   ''' </summary>
   Friend Overrides Function SearchColumnFilters(ByRef suGrid1 As SuGrid, ByRef suGridCell As UltraGridCell, ByVal ColumnKey As String) As NortaNix.ColumnFilter()
      Try
         '********************************************************************************
         'this is to acquire the column key.  If parent cells, it is the ParentColumnKey
         '********************************************************************************
         ColumnKey = SearchColumnFiltersColumn(suGridCell, ColumnKey)

         '********************************************************************************
         'The IsAllowed... columns 1 - 30
         '********************************************************************************
         If suGrid1.SearchSettingsSaved(ColumnKey) Then
            ' Filters saved on the grid for this key win over every rule below.
            Return suGrid1.SearchColumnFilters(ColumnKey)
         Else
            Select Case ColumnKey

               ' The keys are listed one by one, since a string range would compare them
               ' character by character rather than as numbers.
               Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30"
                  ' Numbered columns only require the lookup entry to be visible.
                  Return New NortaNix.ColumnFilter() {New NortaNix.ColumnFilter(SU.Fields.Visible.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "True")}

               Case SU.Fields.EntityDesc.ToString, SU.Fields.EntityCode.ToString
                  ' Entity lookups are limited to FilterID 1 entries that are visible.
                  Return New NortaNix.ColumnFilter() {New NortaNix.ColumnFilter(SU.Fields.FilterID.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "1"), _
                   New NortaNix.ColumnFilter(SU.Fields.Visible.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "True")}


               Case SU.Fields.GL_Account_Search_Column.ToString, SU.Fields.GL_AccountDesc.ToString
                  ' The inquiry form shows every account, so it returns no filter at all.
                  If suGrid1.ParentForm.Name = SU.Forms.GLInquiry.ToString Then
                     '******************************************************************************
                     'Allow for all accounts
                     '******************************************************************************
                     Return Nothing
                  Else
                     ' Account lookups on other forms start from visible entries only.
                     Dim coColumnFilters() As NortaNix.ColumnFilter = New NortaNix.ColumnFilter() {New NortaNix.ColumnFilter(SU.Fields.Visible.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "True")}
                     Select Case suGrid1.DataView.Table.TableName
                        Case SU.Procedures.Select.GL_Entry.ToString, SU.Procedures.Search.GL_Entry.ToString, SU.Tables.GL_Account.ToString
                           ' Entry grids and the account table also pass a FilterID "8"
                           ' condition, added to the Visible filter.
                           coColumnFilters = SharedFunctions.SearchColumnFiltersAdd(coColumnFilters, SU.Fields.FilterID.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "8", False)
                     End Select
                     ' Grids not listed in the inner Select Case return only the Visible
                     ' condition.
                     Return coColumnFilters
                  End If

               Case SU.Fields.LocationCode.ToString, SU.Fields.LocationCode2.ToString, SU.Fields.LocationDesc.ToString, SU.Fields.LocationDesc2.ToString
                  ' Only the Location table blocks blocked locations; any other table falls
                  ' through to the base class.
                  Select Case suGrid1.DataTableName
                     Case SU.Tables.Location
                        '*********************************************************************************************
                        'cannot enter a location that is blocked
                        '*********************************************************************************************
                        Return New NortaNix.ColumnFilter() {New NortaNix.ColumnFilter(SU.Fields.Blocked.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "False")}
                  End Select

               Case SU.Fields.SubObjectCode.ToString, SU.Fields.SubObjectDesc.ToString, SU.Fields.BankReconcileSelectBank.ToString, SU.Fields.BankReconcileSelectBank2.ToString
                  ' Sub-object and bank lookups need an edited cell and an ObjectCode column;
                  ' otherwise the base class decides.
                  If Not suGridCell Is Nothing _
                  AndAlso suGrid1.ColumnExists(SU.Fields.ObjectCode.ToString) Then
                     ' Non-empty object code text restricts the lookup to sub-objects of that
                     ' code; an empty code falls through to the base class.
                     If suGridCell.Row.Cells(SU.Fields.ObjectCode.ToString).Text > "" Then
                        Return New NortaNix.ColumnFilter() {New NortaNix.ColumnFilter(SU.Fields.ObjectCode_for_this_SubObjectCode.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, suGridCell.Row.Cells(SU.Fields.ObjectCode.ToString).Text)}
                     End If
                  End If

               Case SU.Fields.PaymentTermCode.ToString, SU.Fields.PaymentTermDesc.ToString
                     ' Payment terms must be active and visible.
                     Return New NortaNix.ColumnFilter() {New NortaNix.ColumnFilter(SU.Fields.Inactive.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "False"), _
                      New NortaNix.ColumnFilter(SU.Fields.Visible.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "True")}


            End Select
         End If

      Catch oException As System.Exception
         LogSystemException(oException, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
      End Try

      ' Reached when no case returned a value or an exception was logged, so the base class
      ' supplies the default filters.
      Return MyBase.SearchColumnFilters(suGrid1, suGridCell, ColumnKey)
   End Function

End Class
