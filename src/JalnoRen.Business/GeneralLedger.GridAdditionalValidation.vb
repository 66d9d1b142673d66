' Runs extra checks on a grid cell after a lookup row has been picked for it, and copies values
' from that row into sibling cells of the same grid row. The work depends on the cell's column key
' and, for several columns, on the name of the grid's owner form. Account columns first pass a
' shared block of checks, and a second Select then does the per-column work. The method returns
' True to accept the edit; it returns False after reporting an error or an Unchanged state through
' ValidationChange. Some columns hand off to the base class or to other ValidateAdditional
' overloads, and one branch calls this method again for the account cell. Option Compare Text
' makes every = and <> string test below case-insensitive, including the literal tests against
' "Balance Sheet", "X" and "Fund Balance Account".
Option Compare Text

#Region " Imports "

Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls
Imports NortaNix
Imports EVDEREL
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinGrid

#End Region

Partial Public Class GeneralLedger
    Inherits SasBusiness

#Region " ValidateAdditional "

    ''' <summary>
    ''' dr is ByRef, so the row produced by ValidateAdditionalRow and the row swaps below (LookUp29,
    ''' Select211) are passed back to the caller. On exception the method logs and reaches End
    ''' Function with no Return, so the caller gets the Boolean default, False.
    ''' </summary>
    Friend Overrides Function ValidateAdditional(ByVal suGrid1 As SuGrid, ByVal suGridCell As UltraGridCell, ByRef dr As DataRow) As Boolean
        ' Every later read of dr in this method uses the row returned here, not the row the caller
        ' passed in.
        dr = ValidateAdditionalRow(suGrid1, suGridCell, dr)
        Try
            ' This first Select holds only rejections that all four account columns share. The
            ' per-column updates come after it, so they run only once these checks pass.
            Select Case suGridCell.Column.Key
                Case SU.Fields.FromChartOfAccountNumber.ToString, SU.Fields.FromChartOfAccountKey.ToString, SU.Fields.ChartOfAccountNumber.ToString, SU.Fields.ChartOfAccountKey.ToString
                    Select Case suGrid1.OwnerName
                        ' GLBalance grids skip the shared checks and do their own fund and
                        ' yearly-post checks in the second Select.
                        Case SU.Forms.GLBalance.ToString
                            'nothing here
                        Case Else
                            ' The text shown in the cell must equal the looked-up row's account
                            ' number. If it does not, the cell is flagged Unchanged with an empty
                            ' message and validation stops before any sibling cell is touched.
                            If suGridCell.Text <> dr(SU.Fields.ChartOfAccountNumber.ToString).ToString Then
                                suGrid1.ValidationChange(suGridCell, "", ValidationCodes.Unchanged)
                                Return False
                            End If
                            ' An account marked Automatic in the looked-up row is refused here for
                            ' every owner form except GLBalance.
                            If BooleanValue(dr, SU.Fields.Automatic.ToString) Then
                                suGrid1.ValidationChange(suGridCell, "This is an automatic account.", ValidationCodes.ValidationError)
                                Return False
                            End If
                            ' The stored procedure named by LookUp28 gets the current user key,
                            ' the cell value as the account key and GLDataEntry set to True. Its
                            ' scalar result is turned into a Boolean, and False rejects the entry.
                            If Not ToBoolean(ExecuteScalar(SU.Procedures.LookUp.LookUp28.ToString, New SqlParameter("@UserKey", SystemSettings.CurrentUserKey), New SqlParameter("@ChartOfAccountKey", suGridCell.Value), New SqlParameter("@GLDataEntry", True))) Then
                                suGrid1.ValidationChange(suGridCell, "Invalid entry.", ValidationCodes.ValidationError)
                                Return False
                            End If
                    End Select
            End Select
            Select Case suGridCell.Column.Key
                Case SU.Fields.FromChartOfAccountNumber.ToString, SU.Fields.FromChartOfAccountKey.ToString
                    ' The From fund is always copied from the looked-up row first. It is then
                    ' compared against the row's own FundNumber cell, but only when that cell
                    ' holds a value.
                    suGrid1.ColumnValue(suGridCell.Row, SU.Fields.FromFundNumber.ToString) = dr(SU.Fields.FundNumber.ToString)
                    If suGrid1.ColumnValue(suGridCell.Row, SU.Fields.FundNumber.ToString) IsNot Nothing And suGrid1.ColumnValue(suGridCell.Row, SU.Fields.FundNumber.ToString) IsNot DBNull.Value Then
                        ' Both sides are compared as text. Example: a grid fund "0012" against an
                        ' account fund "0013" fails and rejects the cell.
                        If suGrid1.ColumnText(suGridCell.Row, SU.Fields.FundNumber.ToString) <> dr(SU.Fields.FundNumber.ToString).ToString Then
                            suGrid1.ValidationChange(suGridCell, "Fund doesn't match Chart of Account Number.", ValidationCodes.ValidationError)
                            Return False
                        End If
                    End If
                    ' A From account that passed the checks needs no other work, so it returns
                    ' here without reaching the owner-form Select used by the plain account
                    ' columns.
                    Return True
                Case SU.Fields.ChartOfAccountNumber.ToString, SU.Fields.ChartOfAccountKey.ToString
                    ' A row that lacks the AccountFundNumber column is replaced by a fresh
                    ' LookUp29 row, looked up by account number through @ID. The branches below
                    ' read AccountFundNumber, OriginalFundNumber and Key from dr.
                    If dr.Table.Columns.IndexOf(SU.Fields.AccountFundNumber.ToString) < 0 Then
                        dr = GetDataRow(SU.Procedures.LookUp.LookUp29.ToString, "@ID", dr(SU.Fields.ChartOfAccountNumber.ToString))
                    End If
                    ' The fund cells are filled from dr only when dr lacks an
                    ' OriginalChartOfAccountNumber column. When that column is present, the grid
                    ' keeps its current funds and the JournalEntry check below compares them.
                    If dr.Table.Columns.IndexOf("OriginalChartOfAccountNumber") < 0 Then
                        suGrid1.ColumnValue(suGridCell.Row, SU.Fields.OriginalFundNumber.ToString) = dr(SU.Fields.OriginalFundNumber.ToString)
                        suGrid1.ColumnValue(suGridCell.Row, SU.Fields.FundNumber.ToString) = dr(SU.Fields.FundNumber.ToString)
                    End If

                    Select Case suGrid1.OwnerName
                        Case SU.Forms.JournalEntry.ToString
                            ' After the copy above, this test can only fail when the copy was
                            ' skipped and the grid's existing fund differs from the account's
                            ' fund.
                            If suGrid1.ColumnText(suGridCell.Row, SU.Fields.FundNumber.ToString) <> dr(SU.Fields.FundNumber.ToString).ToString Then
                                suGrid1.ValidationChange(suGridCell, "Fund doesn't match Original Chart of Account Number.", ValidationCodes.ValidationError)
                                Return False
                            End If

                            ' Grids with reversal columns open both description cells for editing.
                            ' Each empty one is filled with "Reversal: " or "Correction: " plus
                            ' the transaction description, passed to EVDERELStrings.Left with 40.
                            ' Text the user already typed is left alone.
                            If suGrid1.ColumnExists("ReversalTransactionDescription") Then
                                suGrid1.CellActivation(suGridCell.Row, "ReversalTransactionDescription", Activation.AllowEdit)
                                suGrid1.CellActivation(suGridCell.Row, "CorrectionTransactionDescription", Activation.AllowEdit)
                                If suGridCell.Row.Cells("ReversalTransactionDescription").Text = "" Then
                                    suGrid1.CellSetValue(suGridCell.Row.Cells("ReversalTransactionDescription"), EVDERELStrings.Left("Reversal: " & suGridCell.Row.Cells(SU.Fields.TransactionDescription.ToString).Text, 40))
                                    suGrid1.ColumnAutoResize("ReversalTransactionDescription", PerformAutoSizeType.VisibleRows, 0)
                                End If
                                If suGridCell.Row.Cells("CorrectionTransactionDescription").Text = "" Then
                                    suGrid1.CellSetValue(suGridCell.Row.Cells("CorrectionTransactionDescription"), EVDERELStrings.Left("Correction: " & suGridCell.Row.Cells(SU.Fields.TransactionDescription.ToString).Text, 40))
                                    suGrid1.ColumnAutoResize("CorrectionTransactionDescription", PerformAutoSizeType.VisibleRows, 0)
                                End If
                            ElseIf suGrid1.ColumnExists(SU.Fields.ExpenseChartOfAccountNumber.ToString) Then
                                ' Expense-split grids: OriginalFund is the edited row's original
                                ' expense account. Every row in the same table whose
                                ' SplitChartOfAccountNumber equals it is treated as a related
                                ' entry to move to the new account.
                                Dim OriginalFund As String = suGridCell.Row.Cells("OriginalExpenseChartOfAccountNumber").Text
                                ' The validation key is stored on the edited row before the
                                ' related rows are scanned, so it is set even if the split update
                                ' later fails.
                                suGridCell.Row.Cells("ChartOfAccountKeyValidation").Value = dr(SU.Fields.Key.ToString).ToString
                                Dim originalView As New DataView(suGrid1.DataView.Table)
                                ' Single quotes are doubled so the value stays inside the
                                ' RowFilter string literal. Example: O'Brien becomes 'O''Brien'.
                                originalView.RowFilter = "SplitChartOfAccountNumber = '" & OriginalFund.Replace("'", "''") & "'"
                                Dim Fund As String = suGridCell.Text
                                Dim Success As Boolean = True
                                ' Each related row gets the new expense account number. Rows whose
                                ' own original matches take the new key directly, rows with no
                                ' original are skipped after that, and all other rows get an
                                ' account rebuilt from their CodeStructure mask.
                                For Each drowv As DataRowView In originalView
                                    drowv(SU.Fields.ExpenseChartOfAccountNumber.ToString) = suGridCell.Value
                                    If StringValue(drowv.Row, "OriginalExpenseChartOfAccountNumber") = OriginalFund Then
                                        drowv(SU.Fields.ChartOfAccountKey.ToString) = suGridCell.Value
                                        drowv(SU.Fields.ChartOfAccountKey.ToString & "Validation") = dr(SU.Fields.Key.ToString).ToString
                                    Else
                                        If StringValue(drowv.Row, "OriginalExpenseChartOfAccountNumber") = "" Then Continue For
                                        Dim NewFund As String = ""
                                        Dim Exp1 As String = drowv(SU.Fields.CodeStructure.ToString).ToString
                                        ' Each "X" in the mask takes the character at the same
                                        ' position in the new account text, and every other mask
                                        ' character is kept as is. Example: mask "10-XXXX" and new
                                        ' account "20-5100" give "10-5100". An empty mask runs no
                                        ' passes, and a new account shorter than an X position
                                        ' stops the build early.
                                        For num As Integer = 0 To CInt(Exp1.Length - 1)
                                            If Exp1.Substring(num, 1) = "X" Then
                                                If Fund.Length < num + 1 Then Exit For
                                                NewFund &= Fund.Substring(num, 1)
                                            Else
                                                NewFund &= Exp1.Substring(num, 1)
                                            End If
                                        Next
                                        Dim row As DataRow = Nothing
                                        ' The rebuilt account is looked up only if its leading
                                        ' FundLength characters match the row's original account,
                                        ' so a related row never moves to another fund. If the
                                        ' prefix differs, row stays Nothing and counts as a
                                        ' failure.
                                        If NewFund.Substring(0, SystemSettings.FundLength) = StringValue(drowv.Row, "OriginalExpenseChartOfAccountNumber").Substring(0, SystemSettings.FundLength) Then
                                            row = GetDataRow(SU.Procedures.LookUp.LookUp29.ToString, "@ID", NewFund.Trim)
                                        End If
                                        ' A missing or inactive account clears that row's key and
                                        ' records the failure. The loop keeps going so the
                                        ' remaining related rows are still processed.
                                        If row Is Nothing OrElse (Not BooleanValue(row, SU.Fields.Active.ToString)) Then
                                            drowv(SU.Fields.ChartOfAccountKey.ToString) = DBNull.Value
                                            Success = False
                                        Else
                                            drowv(SU.Fields.ChartOfAccountKey.ToString) = row(SU.Fields.ChartOfAccountKey.ToString)
                                            drowv(SU.Fields.ChartOfAccountKey.ToString & "Validation") = row(SU.Fields.Key.ToString)
                                        End If
                                    End If
                                Next
                                ' A single failed related row rejects the whole edit, even though
                                ' the other related rows were already updated in the loop.
                                If Not Success Then
                                    suGrid1.ValidationChange(suGridCell, "Cannot find valid expense accounts for related entries.", ValidationCodes.ValidationError)
                                    Return False
                                End If
                                suGrid1.ColumnAutoResize(suGridCell.Column.Key, PerformAutoSizeType.VisibleRows, 0)
                            End If
                            Return True
                        Case SU.Forms.InvoiceTransaction.ToString
                            ' Invoice rows try to set the From side to the fund balance account
                            ' when the From key is missing, the From fund is null, or the From
                            ' fund differs from the chosen account's fund.
                            If suGrid1.ColumnValue(suGridCell.Row, SU.Fields.FromChartOfAccountKey.ToString) Is Nothing OrElse
                               suGrid1.ColumnValue(suGridCell.Row, SU.Fields.FromFundNumber.ToString) Is DBNull.Value OrElse
                               suGrid1.ColumnText(suGridCell.Row, SU.Fields.FromFundNumber.ToString) <> dr(SU.Fields.FundNumber.ToString).ToString Then
                                Dim DoLookup As Boolean = True
                                ' When the From key came from an import but the From fund is
                                ' blank, the fund is first filled from LookUp29 by @Key. The
                                ' balance lookup then runs only if the fund still differs from the
                                ' chosen account's fund.
                                If suGrid1.Imported(SU.Fields.FromChartOfAccountKey.ToString) AndAlso
                                    suGrid1.ColumnText(suGridCell.Row, SU.Fields.FromFundNumber.ToString) = "" AndAlso
                                    suGrid1.ColumnValue(suGridCell.Row, SU.Fields.FromChartOfAccountKey.ToString) IsNot Nothing Then
                                    'imported with account key but fund not filled.
                                    Dim glrow As DataRow = GetDataRow(SU.Procedures.LookUp.LookUp29.ToString, "@Key", suGrid1.ColumnValue(suGridCell.Row, SU.Fields.FromChartOfAccountKey.ToString))
                                    If glrow IsNot Nothing Then
                                        suGridCell.Row.Cells(SU.Fields.FromFundNumber.ToString).Value = glrow(SU.Fields.FundNumber.ToString)
                                    End If
                                    DoLookup = (suGrid1.ColumnText(suGridCell.Row, SU.Fields.FromFundNumber.ToString) <> dr(SU.Fields.FundNumber.ToString).ToString)
                                End If
                                If DoLookup Then
                                    ' LookUp40 is queried for the FundBalance account type of dr's
                                    ' OriginalFundNumber. If no row comes back, the From columns
                                    ' stay as they were and the edit is still accepted.
                                    Dim balanceRow As DataRow = GetDataRow(SU.Procedures.LookUp.LookUp40.ToString, New SqlParameter("@FundChartOfAccountType", SU.LookUpValues.FundChartOfAccountTypes.FundBalance.ToString),
                                                                                                       New SqlParameter("@FundNumber", dr(SU.Fields.OriginalFundNumber.ToString)))
                                    If balanceRow IsNot Nothing Then
                                        suGrid1.ColumnValue(suGridCell.Row, SU.Fields.FromChartOfAccountKey.ToString) = balanceRow(SU.Fields.ChartOfAccountKey.ToString)
                                        suGrid1.ColumnValue(suGridCell.Row, SU.Fields.FromKey.ToString) = balanceRow(SU.Fields.Key.ToString)
                                        suGrid1.ColumnValue(suGridCell.Row, SU.Fields.FromChartOfAccountNumber.ToString) = balanceRow(SU.Fields.ChartOfAccountNumber.ToString)
                                        suGrid1.ColumnValue(suGridCell.Row, SU.Fields.FromFundNumber.ToString) = balanceRow(SU.Fields.FundNumber.ToString)
                                        ' The four From cells are filled directly, so the key cell
                                        ' is marked validated here rather than being validated
                                        ' again.
                                        suGrid1.CellIsValidated(suGridCell.Row.Cells(SU.Fields.FromChartOfAccountKey.ToString))
                                    End If
                                End If
                            End If
                            Return True
                        Case SU.Forms.SelectJournalEntryTransaction.ToString
                            ' Journal-entry selection accepts only "Balance Sheet" accounts and
                            ' copies the account fund. On success the Select ends and the method
                            ' returns True below.
                            Select Case dr(SU.Fields.IncomeExpenseType.ToString).ToString
                                Case "Balance Sheet"
                                    suGrid1.ColumnValue(suGridCell.Row, SU.Fields.AccountFundNumber.ToString) = dr(SU.Fields.AccountFundNumber.ToString)
                                Case Else
                                    suGrid1.ValidationChange(suGridCell, "Must use a blance sheet account.", ValidationCodes.ValidationError)
                                    Return False
                            End Select
                        Case SU.Forms.SelectEditTransaction.ToString
                            ' Edit-transaction selection has the opposite rule: balance-sheet
                            ' accounts are refused, and others copy the account fund and key.
                            Select Case dr(SU.Fields.IncomeExpenseType.ToString).ToString
                                Case "Balance Sheet"
                                    suGrid1.ValidationChange(suGridCell, "Must use revenue or expenditure account.", ValidationCodes.ValidationError)
                                    Return False
                                Case Else
                                    suGrid1.ColumnValue(suGridCell.Row, SU.Fields.AccountFundNumber.ToString) = dr(SU.Fields.AccountFundNumber.ToString)
                                    suGrid1.ColumnValue(suGridCell.Row, SU.Fields.Key.ToString) = dr(SU.Fields.Key.ToString)
                            End Select
                        Case SU.Forms.GLBalance.ToString
                            ' Only existing data is checked. ValidationInformation and the row's
                            ' fund are compared as integers, so "0012" and 12 count as the same
                            ' fund.
                            If Not suGrid1.SuDataControl.DataIsNew Then
                                If CInt(suGrid1.ValidationInformation) <> CInt(dr(SU.Fields.FundNumber.ToString)) Then
                                    suGrid1.ValidationChange(suGridCell, "Fund doesn't match.", ValidationCodes.ValidationError)
                                    Return False
                                Else
                                    ' Accounts that are not fund balance accounts are refused if
                                    ' Search118 returns any row for the value in the cell at
                                    ' position 4. This depends on the order of the grid's columns.
                                    If suGridCell.Row.Cells(SU.Fields.BalanceChartOfAccountType.ToString).Text <> "Fund Balance Account" Then
                                        Dim ds As DataSet = GetDataSet(SU.Procedures.Search.Search118.ToString, "@YearlyPostChartOfAccountKey", suGridCell.Row.Cells(4).Value)
                                        If EVDERELData.RowCount(ds) > 0 Then
                                            suGrid1.ValidationChange(suGridCell, "This is a yearly post account.", ValidationCodes.ValidationError)
                                            Return False
                                        End If
                                    End If
                                End If
                            End If
                        Case SU.Forms.SelectGeneralLedgerTransaction.ToString
                            ' Same rule as edit-transaction selection, but only the account fund
                            ' is copied.
                            Select Case dr(SU.Fields.IncomeExpenseType.ToString).ToString
                                Case "Balance Sheet"
                                    suGrid1.ValidationChange(suGridCell, "Must use revenue or expenditure account.", ValidationCodes.ValidationError)
                                    Return False
                                Case Else
                                    suGrid1.ColumnValue(suGridCell.Row, SU.Fields.AccountFundNumber.ToString) = dr(SU.Fields.AccountFundNumber.ToString)
                            End Select
                        Case SU.Forms.BalanceVerificationBreakDownTable.ToString
                            suGrid1.ColumnValue(suGridCell.Row, SU.Fields.AccountFundNumber.ToString) = dr(SU.Fields.AccountFundNumber.ToString)
                    End Select
                    Return True
                Case SU.Fields.DebitAmount.ToString, SU.Fields.CreditAmount.ToString
                    ' Only GeneralLedger grids handle the first side here; every other table goes
                    ' to the base class. The Combine cells are written before the Automatic test,
                    ' so they hold the new account even when the edit is rejected.
                    If suGrid1.DataTableName = SU.Tables.GeneralLedger Then
                        suGrid1.ColumnValue(suGridCell.Row, SU.Fields.ChartOfAccountKey1.ToString) = dr(SU.Fields.Key.ToString)
                        suGrid1.ColumnValue(suGridCell.Row, SU.Fields.ExpenseFundNumber.ToString & "Combine") = dr(SU.Fields.ExpenseFundNumber.ToString)
                        suGrid1.ColumnValue(suGridCell.Row, SU.Fields.FundNumber.ToString & "Combine") = dr(SU.Fields.FundNumber.ToString)
                        suGrid1.ColumnValue(suGridCell.Row, SU.Fields.Automatic.ToString & "Combine") = dr(SU.Fields.Automatic.ToString)
                        If BooleanValue(dr, SU.Fields.Automatic.ToString) Then
                            suGrid1.ValidationChange(suGridCell, "This is an automatic account.", ValidationCodes.ValidationError)
                            Return False
                        End If
                        ' Once Credit2Amount also holds a value, both sides are set, and the
                        ' row-level overload decides the result for the whole row.
                        If suGridCell.Row.Cells(SU.Fields.Credit2Amount.ToString).Value IsNot DBNull.Value Then
                            Return ValidateAdditional(suGrid1, suGridCell.Row)
                        End If
                        Return True
                    End If
                    Return MyBase.ValidateAdditional(suGrid1, suGridCell, dr)
                Case SU.Fields.Debit2Amount.ToString, SU.Fields.Credit2Amount.ToString
                    ' Same steps as the first side, for the second account: ChartOfAccountKey2 and
                    ' the "With" cells. The row check runs once CreditAmount is set.
                    If suGrid1.DataTableName = SU.Tables.GeneralLedger Then
                        suGrid1.ColumnValue(suGridCell.Row, SU.Fields.ChartOfAccountKey2.ToString) = dr(SU.Fields.Key.ToString)
                        suGrid1.ColumnValue(suGridCell.Row, SU.Fields.ExpenseFundNumber.ToString & "With") = dr(SU.Fields.ExpenseFundNumber.ToString)
                        suGrid1.ColumnValue(suGridCell.Row, SU.Fields.FundNumber.ToString & "With") = dr(SU.Fields.FundNumber.ToString)
                        If BooleanValue(dr, SU.Fields.Automatic.ToString) Then
                            suGrid1.ValidationChange(suGridCell, "This is an automatic account.", ValidationCodes.ValidationError)
                            Return False
                        End If
                        If suGridCell.Row.Cells(SU.Fields.CreditAmount.ToString).Value IsNot DBNull.Value Then
                            Return ValidateAdditional(suGrid1, suGridCell.Row)
                        End If
                        Return True
                    End If
                    Return MyBase.ValidateAdditional(suGrid1, suGridCell, dr)
                ' This case returns whatever the two-argument overload found.
                Case SU.Fields.ExtendedPriceAmount.ToString, SU.Fields.SingleTotalAmount.ToString
                    ' dr is not passed on, so the two-argument overload works from the cell alone.
                    Return ValidateAdditional(suGrid1, suGridCell)
                Case SU.Fields.DistributedAmount.ToString, SU.Fields.UndistributedAmount.ToString
                    ' With no vendor on the row yet, the vendor, receipt number and vendor key are
                    ' taken from the source columns of dr, and both source form keys are cleared.
                    ' The vendor cell is then flagged as a related change carrying the source
                    ' document number.
                    If suGridCell.Row.Cells(SU.Fields.PayableVendorKey.ToString).Value Is Nothing Or suGridCell.Row.Cells(SU.Fields.PayableVendorKey.ToString).Value Is DBNull.Value Then
                        suGrid1.ColumnValue(suGridCell.Row, SU.Fields.PayableVendorNumber.ToString) = dr(SU.Fields.SourceVendorNumber.ToString)
                        suGrid1.ColumnValue(suGridCell.Row, SU.Fields.ReceiptNumber.ToString) = dr(SU.Fields.SourceDocumentNumber.ToString)
                        suGrid1.ColumnValue(suGridCell.Row, SU.Fields.PayableVendorKey.ToString) = dr(SU.Fields.SourceVendorKey.ToString)
                        suGrid1.ColumnValue(suGridCell.Row, SU.Fields.SourceFromFormKey.ToString) = DBNull.Value
                        suGrid1.ColumnValue(suGridCell.Row, SU.Fields.SplitFromFormKey.ToString) = DBNull.Value
                        suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.PayableVendorNumber.ToString), dr(SU.Fields.SourceDocumentNumber.ToString).ToString, ValidationCodes.OtherColumnRelatedChange)
                        Return True
                    Else
                        ' A row that already has a vendor is accepted only when its key equals
                        ' dr's source vendor key, compared as integers. Any other key is reported
                        ' as a mismatch and returns False.
                        If CInt(suGridCell.Row.Cells(SU.Fields.PayableVendorKey.ToString).Value) = CInt(dr(SU.Fields.SourceVendorKey.ToString)) Then
                            Return True
                        Else
                            suGrid1.ValidationChange(suGridCell, "Does not match vendor", ValidationCodes.ValidationError)
                        End If
                        Return False
                    End If
                Case SU.Fields.ReceiptKey.ToString, SU.Fields.ReceiptNumber.ToString
                    ' Only the Receipt form copies values here. For every other owner the receipt
                    ' cell is accepted as entered.
                    Select Case suGrid1.OwnerName
                        Case SU.Forms.Receipt.ToString
                            suGrid1.ColumnValue(suGridCell.Row, SU.Fields.PayableVendorNumber.ToString) = dr(SU.Fields.PayableVendorNumber.ToString)
                            suGrid1.ColumnValue(suGridCell.Row, SU.Fields.ReceiptNumber.ToString) = StringValue(dr, SU.Fields.ReceiptNumber.ToString)
                    End Select
                    Return True
                Case SU.Fields.PayableVendorNumber.ToString, SU.Fields.ReceivedFromNumber.ToString, SU.Fields.PayableVendorKey.ToString, SU.Fields.ReceivedFromKey.ToString
                    Select Case suGrid1.OwnerName
                        Case SU.Forms.InvoiceTransaction.ToString
                            ' A vendor row without a VendorNumber column is replaced by the
                            ' Select211 row for its key. dr can then be Nothing, which is why each
                            ' step below tests it.
                            If dr.Table.Columns.IndexOf(SU.Fields.VendorNumber.ToString) < 0 Then
                                dr = GetDataRow(SU.Procedures.Select.Select211.ToString, "@Key", dr(SU.Fields.PayableVendorKey.ToString))
                            End If
                            If dr IsNot Nothing Then suGrid1.ColumnValue(suGridCell.Row, SU.Fields.VendorNumber.ToString) = dr(SU.Fields.VendorNumber.ToString)
                            If dr IsNot Nothing AndAlso (Not BooleanValue(dr, SU.Fields.Active.ToString)) Then
                                suGrid1.ValidationChange(suGridCell, "Inactive Received From.", ValidationCodes.ValidationError)
                                Return False
                            End If
                            ' An account is proposed only when the row has none yet. Select209 is
                            ' queried with the batch's processing month and the vendor key.
                            ' Exactly one match fills the account cells and runs this method again
                            ' on the account-key cell with that row, and its result is ignored.
                            ' Several matches open a search screen. No match leaves the account
                            ' blank.
                            If dr IsNot Nothing And suGridCell.Row.Cells(SU.Fields.ChartOfAccountKey.ToString).Text = "" Then
                                Dim processmonth As Date = EVDERELDates.DateValue(suGrid1.SasForm.BatchDataRow, SU.Fields.ProcessingMonth.ToString, True, False)
                                Dim dv As DataView = GetDataView(SU.Procedures.Select.Select209.ToString, New SqlParameter("@ProcessingMonth", processmonth),
                                                                                                   New SqlParameter("@ReceivedFromKey", dr(SU.Fields.PayableVendorKey.ToString)))
                                Dim drvendor As DataRow = Nothing
                                If dv.Count = 1 Then
                                    drvendor = dv(0).Row
                                    suGrid1.ColumnValue(suGridCell.Row, SU.Fields.ChartOfAccountKey.ToString) = drvendor(SU.Fields.ChartOfAccountKey.ToString)
                                    suGrid1.ColumnValue(suGridCell.Row, SU.Fields.ChartOfAccountNumber.ToString) = drvendor(SU.Fields.ChartOfAccountNumber.ToString)
                                    suGrid1.ColumnValue(suGridCell.Row, SU.Fields.Key.ToString) = drvendor(SU.Fields.Key.ToString)
                                    ValidateAdditional(suGrid1, suGridCell.Row.Cells(SU.Fields.ChartOfAccountKey.ToString), drvendor)
                                ElseIf dv.Count > 1 Then
                                    SearchScreen(suGrid1, suGridCell.Row.Cells(SU.Fields.ChartOfAccountKey.ToString), dv, drvendor, "", Nothing, Nothing, Nothing, False, False)
                                End If
                            End If
                        Case SU.Forms.BalanceVerificationBreakDownTable.ToString, SU.Forms.SelectGeneralLedgerTransaction.ToString
                            ' These owners defer to the two-argument overload, but its result is
                            ' ignored and the cell is accepted.
                            ValidateAdditional(suGrid1, suGridCell)
                        Case SU.Forms.Receipt.ToString
                            ' After the receipt number is copied, both receipt cells are flagged
                            ' as related changes so the grid treats them as updated.
                            suGrid1.ColumnValue(suGridCell.Row, SU.Fields.ReceiptNumber.ToString) = StringValue(dr, SU.Fields.ReceiptNumber.ToString)
                            suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.ReceiptKey.ToString), "", ValidationCodes.OtherColumnRelatedChange)
                            suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.ReceiptNumber.ToString), "", ValidationCodes.OtherColumnRelatedChange)
                    End Select
                    Return True
                Case SU.Fields.PartialPayment.ToString, SU.Fields.Reversed.ToString
                    ' The fund description is always copied. A NumberCode of 1 then means
                    ' ReportSummaryUsageOnly is derived from Active. Example: Active False sets
                    ' the flag True and rejects with "Inactive Fund". Any other NumberCode copies
                    ' the flag from dr, and a set flag rejects.
                    suGrid1.ColumnValue(suGridCell.Row, SU.Fields.FundDescription.ToString) = dr(SU.Fields.FundDescription.ToString)
                    suGrid1.ColumnAutoResize(SU.Fields.FundDescription.ToString, PerformAutoSizeType.VisibleRows, 0)
                    If IntegerValue(dr, SU.Fields.NumberCode.ToString) = 1 Then
                        suGrid1.ColumnValue(suGridCell.Row, SU.Fields.ReportSummaryUsageOnly.ToString) = Not BooleanValue(dr, SU.Fields.Active.ToString)
                        If Not BooleanValue(dr, SU.Fields.Active.ToString) Then
                            suGrid1.ValidationChange(suGridCell, "Inactive Fund", ValidationCodes.ValidationError)
                            Return False
                        End If
                    Else
                        suGrid1.ColumnValue(suGridCell.Row, SU.Fields.ReportSummaryUsageOnly.ToString) = BooleanValue(dr, SU.Fields.ReportSummaryUsageOnly.ToString)
                        If BooleanValue(dr, SU.Fields.ReportSummaryUsageOnly.ToString) Then
                            suGrid1.ValidationChange(suGridCell, "Report Summary Usage Only", ValidationCodes.ValidationError)
                            Return False
                        End If
                    End If
                    ' Only a fund that passed is flagged as a related change, with an empty
                    ' message.
                    suGrid1.ValidationChange(suGridCell, "", ValidationCodes.OtherColumnRelatedChange)
                    Return True
                Case SU.Fields.Completed.ToString
                    ' The delete flag comes from the looked-up row, and its column is resized to
                    ' fit.
                    suGrid1.ColumnValue(suGridCell.Row, SU.Fields.DeleteFlag.ToString) = dr(SU.Fields.DeleteFlag.ToString)
                    suGrid1.ColumnPerformAutoResize(SU.Fields.DeleteFlag.ToString, PerformAutoSizeType.None, 0)
                    Return True
                Case SU.Fields.BlockFundNumber.ToString
                    'validate this is a block
                    If suGrid1.ColumnText(suGridCell.Row, SU.Fields.FundNumber.ToString) <> dr(SU.Fields.FundNumber.ToString).ToString Then
                        suGrid1.ValidationChange(suGridCell, "Fund doesn't match Chart of Account Number", ValidationCodes.ValidationError)
                        Return False
                    End If
                    Return True
                ' Any other column is accepted without further work.
                Case Else
            End Select
            Return True
        Catch ex As Exception
            ' The exception is logged under this method's name. No value is returned after that,
            ' so the caller receives False.
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Function

#End Region

End Class
