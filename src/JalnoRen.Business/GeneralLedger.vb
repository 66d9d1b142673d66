' Holds the general-ledger procurement routines. Grid rows drive two of them: percentage rules
' scale the budget and actual amounts of a batch's transactions, and transfer rows each become one
' stored-procedure call inside a single serializable transaction. Account masks are matched in
' code, turned into SQL LIKE patterns, or used to lay out account numbers with spaces. Journal
' batches are moved interactively, and the user must replace any account the server rejects before
' the transfer commits. A helper also picks a report suppression formula from a data-source name.
' Option Compare Text makes every = and <> on strings here case-insensitive, Select Case included.
Option Compare Text

Imports System.Reflection
Imports System.Windows.Forms

Imports JalnoRen.Interfaces
Imports SasBaseClasses
Imports JalnoRen.SasControls
Imports EVDEREL
Imports EVDEREL.EVDERELNumbers
Imports EVDEREL.EVDERELStrings
Imports EVDEREL.EVDERELMisc
Imports NortaNix
Imports NortaNix.SU

Imports System.Data.SqlClient

<CLSCompliant(False)> _
Partial Public Class GeneralLedger
    Inherits SasBusiness

#Region " Procurement "

#Region " Procurement Automatic Accruals "

#Region " Percentages "

    ''' <summary>
    ''' Each grid row is one rule made of a percent, a chart-of-account mask, an optional account
    ''' group and a revenue flag. The rule rewrites every batch transaction it matches in memory,
    ''' and the whole DataSet is saved once at the end.
    ''' </summary>
    Public Function UpdateBatchPercentages(ByVal suGrid1 As SasControls.SuGrid, _
                                           ByVal BatchKey As Integer) As UpdateResults

        Dim results As New UpdateResults(-999, "Nothing to post")
        Try
            Dim dsBatch As DataSet = GetDataSet( _
                        Procedures.Search.GlBatchTransactions.ToString, _
                           "@" & Fields.BatchKey.ToString, _
                           BatchKey)
            Dim batchDV As New DataView
            batchDV.Table = dsBatch.Tables(0)
            Dim accountGroups As DataView = Nothing

            Dim includeRevenue As Boolean

            Dim percent As Decimal
            Dim accountGroupKey As Integer
            Dim mask As String
            For Each Row As Infragistics.Win.UltraWinGrid.UltraGridRow In suGrid1.Rows

                includeRevenue = True
                If Row.Cells(Fields.DebitsCredits.ToString) _
                   .Text = "Revenue" Then includeRevenue = False

                ' The percent is entered as a whole number, so 25 becomes 0.25.
                percent = DecimalValue(Row.Cells(Fields.Percent.ToString).Value) / 100
                mask = Row.Cells(Fields.ChartOfAccountMask.ToString).Text
                accountGroupKey = IntegerValue(Row.Cells(Fields.AccountGroupKey.ToString).Value)

                ' A key of zero or less means the rule has no group limit, and the group list is
                ' then neither fetched nor consulted.
                If accountGroupKey > 0 Then
                    accountGroups = GetDataView( _
                          Procedures.Select.GlAccountGroupAccounts.ToString, _
                          New SqlParameter("@AccountGroupKey", _
                                           accountGroupKey))
                End If
                ' Rows marked Revenue select transactions whose BudgetMulti is False, and all
                ' other rows select those where it is True.
                batchDV.RowFilter = Fields.BudgetMulti.ToString _
                                    & " = " & includeRevenue.ToString
                ' An adjusted row becomes Modified and drops out of this view. As a result, each
                ' transaction is changed by at most one rule, and the first matching grid row
                ' wins.
                batchDV.RowStateFilter = DataViewRowState.Unchanged
                Dim include As Boolean = False
                Dim Index As Integer
                Dim batchRow As DataRow
                Dim budget, actual As Decimal
                ' The loop walks backwards because changing a row removes it from the view at
                ' once, which would shift the positions of rows not yet visited if the loop ran
                ' forwards.
                For Index = batchDV.Count - 1 To 0 Step -1
                    batchRow = batchDV(Index).Row

                    If TestMask(mask, StringValue(batchRow, Fields.ChartOfAccountNumber.ToString)) Then

                        If accountGroupKey > 0 Then
                            ' The view is narrowed to this transaction's account, so a nonzero
                            ' count means the account belongs to the group.
                            accountGroups.RowFilter = Fields.GlAccountKey.ToString _
                               & "=" & IntegerValue(batchRow, Fields.GlAccountKey.ToString).ToString
                            include = accountGroups.Count > 0
                        Else
                            include = True
                        End If
                        If include Then

                            budget = DecimalValue(batchRow, Fields.BudgetNumber.ToString) * percent
                            actual = DecimalValue(batchRow, Fields.ActualNumber.ToString) * percent
                            ' Only the net of the scaled amounts is kept. For example, budget 1000
                            ' and actual 400 at 50% give 500 and 200, so Budget becomes 300.00 and
                            ' Actual becomes 0.
                            If budget > actual Then
                                batchRow(Fields.BudgetNumber.ToString) = Math.Round(budget - actual, 2, MidpointRounding.AwayFromZero)
                                batchRow(Fields.ActualNumber.ToString) = 0
                            Else
                                batchRow(Fields.ActualNumber.ToString) = Math.Round(actual - budget, 2, MidpointRounding.AwayFromZero)
                                batchRow(Fields.BudgetNumber.ToString) = 0
                            End If

                        End If

                    End If
                Next

            Next
            ' The outcome of the single save becomes the method's result.
            Return GlTransactionsSave(dsBatch)
        Catch ex As Exception
            results = SystemExceptionMessage(ex)
        End Try
        Return results
    End Function
    ''' <summary>
    ''' The mask is compared with the account one character at a time, and X matches any character.
    ''' A mask that is blank or only X matches everything. Characters in the account beyond the mask
    ''' are ignored, so "10" matches "10999". A mask longer than the account still matches if its
    ''' remaining characters are all X or spaces. For example, "10XX" matches "1025" but fails
    ''' "1125" at index 1.
    ''' </summary>
    Private Function TestMask(ByVal Mask As String, ByVal AccountNumber As String) As Boolean

        If Mask.Replace("X", "").Replace(" ", "") = "" Then Return True

        Dim Index As Integer
        For Index = 0 To Mask.Length - 1
            ' An X position always matches, so the loop simply moves on.
            If Mask.Substring(Index, 1) = "X" Then
            ElseIf Index + 1 > AccountNumber.Length Then
                If Mask.Substring(Index).Replace("X", "").Replace(" ", "") = "" Then
                    Return True
                Else
                    Return False
                End If
            ElseIf Mask.Substring(Index, 1) <> (AccountNumber.Substring(Index, 1)) Then
                Return False
            End If
        Next
        Return True

    End Function

#End Region

#Region " Account Transfer "

    ''' <summary>
    ''' Each grid row is posted by one call to the transfer procedure. All calls share one
    ''' serializable transaction, so one failure undoes every earlier row.
    ''' </summary>
    Public Function PostAccountTransfer(ByVal suGrid1 As SasControls.SuGrid, _
                                        ByVal BatchKey As Integer, _
                                        ByVal ProcessingMonth As Date, _
                                        ByVal FiscalYearEndDate As Date, _
                                        ByVal SelectType As String, _
                                        ByVal EntryTypeLkUpKey As SU.LookUpValues.EntryTypes, _
                                        ByVal EntryDate As Date, _
                                        ByVal TransactionDescription As String) As UpdateResults

        Dim results As New UpdateResults(0, "")
        Dim cn As New SqlConnection(ConnectionString)
        Dim tx As SqlTransaction = Nothing
        Try
            cn.Open()
            tx = cn.BeginTransaction(IsolationLevel.Serializable)
            Dim updateCmd As New SqlCommand
            Dim insertCmd As New SqlCommand
            Dim selectCmd As New SqlCommand
            ' This starts as Nothing. After each call it holds the key the procedure returned,
            ' which is passed to the call for the next row.
            Dim minimumTransactionKey As Integer? = Nothing
            Dim txDate As Date
            Dim description As String

            Dim commandParameters As SqlParameter()
            For Each Row As Infragistics.Win.UltraWinGrid.UltraGridRow In suGrid1.Rows
                txDate = EVDERELDates.DateValue(Row.Cells(Fields.TransactionDate.ToString).Value, EntryDate)
                description = Row.Cells(Fields.Description.ToString).Text
                If description = "" Then description = TransactionDescription
                ' Later code reaches the fiscal-year date, percent and minimum-key parameters by
                ' position (4, 5 and 6), so reordering this array breaks those lines.
                commandParameters = New SqlParameter() _
                      {New SqlParameter("@SelectType", SelectType), _
                       New SqlParameter("@" & Fields.DebitsCredits.ToString, IntegerValue(Row.Cells(Fields.DebitsCredits.ToString).Value)), _
                       New SqlParameter("@SearchMask", SearchMask(Row.Cells(Fields.ChartOfAccountMask.ToString).Text)), _
                       New SqlParameter("@" & Fields.ProcessingMonth.ToString, ProcessingMonth), _
                       New SqlParameter("@" & Fields.FiscalYearEndDate.ToString, DBNull.Value), _
                       New SqlParameter("@Percent", 0), _
                       New SqlParameter("@MinimumTransactionKey", SqlDbType.Int, 10, ParameterDirection.InputOutput, False, 0, 0, "", DataRowVersion.Default, minimumTransactionKey), _
                       New SqlParameter("@" & Fields.AccountGroupKey.ToString, Row.Cells(Fields.AccountGroupKey.ToString).Value), _
                       New SqlParameter("@" & Fields.TransactionDate.ToString, txDate), _
                       New SqlParameter("@" & Fields.Description.ToString, description), _
                       New SqlParameter("@" & Fields.BatchKey.ToString, BatchKey), _
                       New SqlParameter("@" & Fields.EntryTypeLkUpKey.ToString, EntryTypeLkUpKey), _
                       New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                ' For Actual, the percent is the negated actual figure, so 25 becomes -0.25.
                ' Balance moves the full amount with a percent of 1, and Budget uses the budget
                ' figure over 100. Any other type leaves the fiscal-year date as DBNull and the
                ' percent as 0.
                Select Case SelectType
                    Case "Actual"
                        commandParameters(4).Value = FiscalYearEndDate
                        commandParameters(5).Value = -DecimalValue(Row.Cells(Fields.ActualNumber.ToString).Value) / 100
                    Case "Balance"
                        commandParameters(4).Value = FiscalYearEndDate
                        commandParameters(5).Value = 1
                    Case "Budget"
                        commandParameters(4).Value = FiscalYearEndDate
                        commandParameters(5).Value = DecimalValue(Row.Cells(Fields.BudgetNumber.ToString).Value) / 100
                End Select
                results = ExecuteStoredProcedure(Procedures.Insert.GlAccountTransfer.ToString, _
                                        commandParameters, tx)
                ' A failing row rolls back the rows already posted before returning.
                If results.ErrorNumber <> 0 Then
                    tx.Rollback()
                    Return results
                End If
                minimumTransactionKey = IntegerValue(commandParameters(6).Value)
            Next
            ' The commit happens only after every row has posted without error.
            tx.Commit()
        Catch ex As Exception
            results = SystemExceptionMessage(ex)
            If Not tx Is Nothing Then tx.Rollback()
        Finally
            ' The connection is closed and disposed whether the method ends by returning early, by
            ' error or by success.
            If Not cn Is Nothing Then
                If cn.State <> ConnectionState.Closed Then cn.Close()
                cn.Dispose()
            End If
        End Try
        Return results

    End Function
    ''' <summary>
    ''' Turns a mask into a SQL LIKE pattern. A blank or all-X mask becomes "%". Everything after
    ''' the last fixed character becomes "%", and any remaining X becomes "_". For example, "10XX
    ''' 5XX" becomes "10__ 5%". On error the method logs the exception and returns an empty string.
    ''' </summary>
    Private Function SearchMask(ByVal strSearchMask As String) As String

        Try
            'if there's no mask then return all
            If strSearchMask.Replace("X", "").Replace(" ", "") = "" Then
                Return "%"
            End If
            'replace all trailing mask characters with a wildcard
            Dim Index As Integer
            For Index = strSearchMask.Length - 1 To 0 Step -1
                If strSearchMask.Substring(Index, 1) <> "X" _
                   And strSearchMask.Substring(Index, 1) <> " " Then
                    strSearchMask = strSearchMask.Substring(0, Index + 1) & "%"
                    Exit For
                End If
            Next
            'Replace X with _
            Return strSearchMask.Replace("X", "_")
        Catch ex As Exception
            LogSystemException(ex, MethodInfo.GetCurrentMethod.Name, "")
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' Lays an account number out by a mask. A space in the mask inserts a space, and any other
    ''' mask character takes the next account character. For example, "10255" with "XX XXX" gives
    ''' "10 255". Output stops once the account runs out, and account characters beyond the mask are
    ''' dropped.
    ''' </summary>
    Public Function CoaMask(ByVal strCOA As String, _
                            ByVal strMask As String, _
                            ByVal strAccountTypeID As String) As String

        Dim strReturn As String = ""
        Try
            ' With no mask given, the account type's stored mask is used, and with neither the
            ' number is returned as is.
            If strMask = "" Then
                Dim accountType As DataRow = GetDataRow( _
                                             Procedures.Select.GlAccountTypes.ToString, _
                                             "@" & Fields.AccountTypeKey.ToString, _
                                             strAccountTypeID)
                strMask = StringValue(accountType, Fields.AccountTypeMask.ToString)
            End If
            If strMask = "" Then Return strCOA
            Dim Index As Integer
            For Index = 0 To strMask.Length - 1
                If strMask.Substring(Index, 1) = " " Then
                    strReturn &= " "
                Else
                    strReturn &= strCOA.Substring(0, 1)
                    If strCOA.Length <= 1 Then Exit For
                    strCOA = strCOA.Substring(1)
                End If
            Next
        Catch ex As Exception
            ' After an error, the text built so far is returned.
            LogSystemException(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try

        Return strReturn

    End Function

#End Region

#End Region

    ''' <summary>
    ''' The user picks journal batches in a checkbox dialog, and each checked entry is moved into
    ''' the given batch. Accounts flagged by the server's validation must then be replaced through
    ''' prompts. Finally the transfer is processed, and all of this happens in one transaction that
    ''' any cancel rolls back.
    ''' </summary>
    Public Function TransferJournalEntries(ByVal JournalCode As String, _
                                           ByVal BatchDataRow As DataRow, _
                                           ByVal CallingForm As System.Windows.Forms.Form) As UpdateResults

        Dim JournalGrid As New frmSelect
        Dim cn As New SqlConnection(ConnectionString)
        Dim tx As SqlTransaction = Nothing
        Dim results As New UpdateResults(-999, "Nothing to transfer.")
        Try
            Dim dvJournal As DataView = GetDataView( _
                                        Procedures.Search.GlJournalBatches.ToString, _
                                        "@JournalCode", JournalCode)

            JournalGrid.SelectDataview = dvJournal
            JournalGrid.GridEditOption = SasControls.GridEditOptions.CheckBox
            JournalGrid.BusLayer = Me
            JournalGrid.FormText = "Select Batch(es) to Transfer"

            JournalGrid.ShowDialog(CallingForm)
            dvJournal = JournalGrid.SelectDataview
            dvJournal.RowFilter = Fields.SelectRow.ToString & "=True"
            ' A canceled dialog or an empty selection skips all database work. The transaction
            ' then stays Nothing, and the default "Nothing to transfer." result is returned.
            If JournalGrid.FormCanceled Or dvJournal.Count = 0 Then
            Else

                cn.Open()
                tx = cn.BeginTransaction
                Dim sourceBatchKey As Integer = IntegerValue(BatchDataRow, Fields.BatchKey.ToString)
                Dim commandParameters As SqlParameter()
                For Each dvRow As DataRowView In dvJournal

                    commandParameters = _
                          New SqlParameter() _
                          {New SqlParameter("@" & Fields.BatchKey.ToString, sourceBatchKey), _
                           New SqlParameter("@" & Fields.GlTransactionKey.ToString, dvRow(Fields.GlTransactionKey.ToString)), _
                           New SqlParameter("@" & Fields.TransactionDate.ToString, dvRow(Fields.TransactionDate.ToString)), _
                           New SqlParameter("@" & Fields.Journal.ToString, JournalCode), _
                           New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                    ' The same update procedure handles both the entry transfer here and the
                    ' account replacement below, told apart by the parameters sent.
                    results = ExecuteStoredProcedure(Procedures.Update.GlJournalTransfer.ToString, commandParameters, tx)
                    If results.ErrorNumber <> 0 Then
                        tx.Rollback()
                        Return results
                    End If

                Next

                commandParameters = New SqlParameter() _
                      {New SqlParameter("@" & Fields.BatchKey.ToString, sourceBatchKey)}
                ' Validation runs inside the open transaction, so it sees the uncommitted
                ' transfers.
                Dim dsValidate As DataSet = GetDataSet( _
                                            Procedures.Validate.GlJournalTransfer.ToString, _
                                            commandParameters, _
                                            CommandType.StoredProcedure, _
                                            tx)
                Dim dvValidate As New DataView(dsValidate.Tables(0))
                ' The table is never queried again. Each handled account is filtered out instead,
                ' so the loop ends once every listed account has been replaced.
                Do While dvValidate.Count > 0
                    Dim mySearch As New Search
                    Dim selection As SearchSelection = _
                        mySearch.SearchShow("", "Select an Entry to Correct the Chart of Account Number", _
                                           dvValidate, True, True, False, _
                                           Fields.ChartOfAccountNumber, "", Nothing, Nothing, Nothing, Me, _
                                           Nothing, "", "", "")
                    If selection = SearchSelection.Cancel Then
                        tx.Rollback()
                        Return New UpdateResults(-999, "Transfer Canceled.")
                    End If
                    Dim account As String = StringValue(mySearch.SearchDataRow, Fields.ChartOfAccountNumber.ToString)
                    Dim itemFound As Boolean = False
                    ' The prompt repeats until the user cancels or enters an account that passes
                    ' the checks below.
                    Do While Not itemFound
                        'Get the required ChartOfAccountNumber from the user.
                        Dim frmCustomDialog2 As New suCustomDialog2()
                        frmCustomDialog2.FormMessage = "Please enter a valid Chart of Account Number for " & account & "."
                        Dim Buttons As String() = New String(1) {"OK", "Cancel"}
                        frmCustomDialog2.AcceptButtonText = "OK"
                        frmCustomDialog2.CancelButtonText = "Cancel"
                        frmCustomDialog2.EntryCharacterCasing = CharacterCasing.Upper
                        frmCustomDialog2.FormButtons = Buttons
                        frmCustomDialog2.FormText = SystemSettings.ApplicationTitle
                        frmCustomDialog2.EntryShow = True
                        frmCustomDialog2.EntryMaxLen = 36
                        frmCustomDialog2.EntryLabelText = "Chart of Account Number"
                        frmCustomDialog2.EntryTextBoxText = account
                        frmCustomDialog2.ShowDialog()
                        Dim userResponse As String = frmCustomDialog2.OptionSelected

                        If userResponse = "Cancel" Then
                            frmCustomDialog2.Dispose()
                            tx.Rollback()
                            Return New UpdateResults(-999, "Transfer Canceled.")
                        End If
                        Dim newAccount As String = frmCustomDialog2.EntryTextBoxText
                        frmCustomDialog2.Dispose()
                        Dim dr As DataRow = GetDataRow(Procedures.LookUp.GlChartOfAccounts.ToString, _
                                                        New SqlParameter() _
                                                        {New SqlParameter("@ID", newAccount)}, _
                                                        tx)
                        ' A replacement must exist, must not be a control account and must allow
                        ' posting.
                        If Not dr Is Nothing AndAlso Not _
                           BooleanValue(dr, Fields.ControlAccount.ToString) AndAlso _
                           BooleanValue(dr, Fields.AllowPosting.ToString) Then

                            commandParameters = New SqlParameter() _
                                  {New SqlParameter("@" & Fields.BatchKey.ToString, sourceBatchKey), _
                                   New SqlParameter("@OldChartOfAccountNumber", account), _
                                   New SqlParameter("@NewChartOfAccountNumber", dr(Fields.ChartOfAccountNumber.ToString)), _
                                   New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                            results = ExecuteStoredProcedure(Procedures.Update.GlJournalTransfer.ToString, commandParameters, tx)
                            If results.ErrorNumber <> 0 Then
                                tx.Rollback()
                                Return results
                            End If
                            itemFound = True
                        End If

                    Loop
                    ' Exclusions pile up in the filter. After "1000" and "2000" it reads
                    ' "ChartOfAccountNumber <> '1000' And ChartOfAccountNumber <> '2000' ".
                    If dvValidate.RowFilter = "" Then
                        dvValidate.RowFilter = Fields.ChartOfAccountNumber.ToString & " <> '" & account & "'"
                    Else
                        dvValidate.RowFilter = _
                           dvValidate.RowFilter & " And " & Fields.ChartOfAccountNumber.ToString _
                            & " <> '" & account & "' "
                    End If

                Loop

                commandParameters = New SqlParameter() _
                      {New SqlParameter("@" & Fields.BatchKey.ToString, sourceBatchKey), _
                       New SqlParameter("@" & Fields.Journal.ToString, JournalCode), _
                       New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                ' The final processing step runs only after every flagged account has been
                ' replaced.
                results = ExecuteStoredProcedure(Procedures.Process.GlJournalTransfer.ToString, commandParameters, tx)
                If results.ErrorNumber <> 0 Then
                    tx.Rollback()
                    Return results
                End If

            End If
            ' Reaching here with no transaction means nothing was selected.
            If tx Is Nothing Then Return results
            tx.Commit()
            Return New UpdateResults(0, "Entries have been transferred.")
        Catch ex As Exception
            If Not tx Is Nothing Then tx.Rollback()
            Return SystemExceptionMessage(ex)
        Finally
            If Not cn Is Nothing Then
                If cn.State <> ConnectionState.Closed Then cn.Close()
                cn.Dispose()
            End If
        End Try
        Return results

    End Function

    ''' <summary>
    ''' Only names that start with "vgl" and end with "Parts" are checked. The title between them is
    ''' taken, so "vglPayrollParts" (length 15) gives Substring(3, 7) = "Payroll". Accounts under
    ''' that friendly name are counted by type.
    ''' </summary>
    Public Function SuppressByFormula(ByVal DataSource As String) As String

        Try
            If DataSource.EndsWith("Parts", StringComparison.CurrentCultureIgnoreCase) _
               AndAlso DataSource.StartsWith("vgl", StringComparison.CurrentCultureIgnoreCase) Then
                Dim title As String = DataSource.Substring(3, DataSource.Length - 8)
                Dim coaRows As DataView = GetDataView( _
                                  Procedures.Select.GlChartOfAccounts.ToString, _
                                  "@" & Fields.FriendlyName.ToString, _
                                  FriendlyName(title))
                ' A nonzero count converts to True.
                If coaRows.Count Then
                    coaRows.RowFilter = Fields.RevenueExpenditure.ToString & "='Expenditure'"
                    Dim Expenditures As Integer = coaRows.Count
                    coaRows.RowFilter = Fields.RevenueExpenditure.ToString & "='Revenue'"
                    Dim Revenues As Integer = coaRows.Count
                    ' Only when the accounts are all one type is a formula name returned. Mixed
                    ' types, no accounts, other names or an error all give an empty string.
                    If Expenditures > 0 And Revenues = 0 Then
                        Return "FlexSuppressNotExpenditure"
                    ElseIf Revenues > 0 And Expenditures = 0 Then
                        Return "FlexSuppressNotRevenue"
                    End If
                End If
            End If
        Catch ex As Exception
            LogSystemException(ex, MethodInfo.GetCurrentMethod.Name, "DataSource: " & DataSource)
        End Try
        Return ""
    End Function

#End Region

End Class
