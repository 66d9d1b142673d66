' Assigns a batch's selected accounts-payable invoice details to checks, direct deposits and
' automatic payments inside one serializable transaction, and builds the display names used when
' checks are printed. AssignChecksProcess clears earlier assignments and loads invoice details,
' checking-account wizard rows, checks and the batch into one dataset. It then calls AssignChecks
' once per payment type, with a row filter that selects that type's details. AssignChecks creates
' Checks rows with negative temporary keys from a counter shared across those calls, and stamps
' each detail row with its check's key. The process then saves the checks, their combined-invoice
' flags and the detail rows in that order, finishes the batch and commits, rolling back on any
' early return or exception. ChecksToPrint stands apart: it reads a batch's checks for one type
' and fills each one's CheckName column.
Option Compare Text

Imports JalnoRen.Data
Imports NortaNix
Imports EVDEREL
Imports System.Data.SqlClient

<CLSCompliant(False)> _
Partial Public Class AccountsPayable
    Inherits SasBusiness

#Region "Print Checks"

    ''' <summary>
    ''' Returns the batch's check rows for one check type with CheckName filled in, or Nothing after
    ''' logging if any step throws. When trans is given, both queries run on it, so they see rows
    ''' the caller has written in that still-open transaction.
    ''' </summary>
    Public Overrides Function ChecksToPrint(ByVal BatchKey As Integer, ByVal CheckType As SU.LookUpValues.CheckTypes, _
    ByVal trans As SqlClient.SqlTransaction) As DataTable
        Try
            Dim commandParameters() As SqlClient.SqlParameter

            Dim dsChecks As DataSet
            Dim dvInvoices As DataView
            Dim dvInvoices2 As New DataView
            Dim PreviousCheckKey As Integer
            Dim CheckNameAnd As SU.Fields
            Dim CheckName As New Text.StringBuilder

            commandParameters = New SqlClient.SqlParameter() _
              {New SqlClient.SqlParameter("@BatchKey", BatchKey), _
              New SqlClient.SqlParameter("@CheckTypeLkUpKey", CheckType)}

            If trans Is Nothing Then
                dvInvoices2 = GetDataView(SU.Procedures.Search.ChecksSearchInvoiceDetailList.ToString)
                dsChecks = GetDataSet(SU.Procedures.Search.CheckSearch.ToString, commandParameters)
            Else
                Dim ds2 As DataSet = SqlHelper.ExecuteDataset(trans, CommandType.StoredProcedure, _
                SU.Procedures.Search.ChecksSearchInvoiceDetailList.ToString)
                dvInvoices2.Table = ds2.Tables(0)
                ds2.Dispose()

                dsChecks = SqlHelper.ExecuteDataset(trans, CommandType.StoredProcedure, _
                SU.Procedures.Search.CheckSearch.ToString, commandParameters)
            End If

            ' Sorting by checking account keeps each account's checks together, so the per-account
            ' setting below is looked up once per run of rows rather than once per row. Rows with
            ' no CheckPrintLine1 are left out and keep whatever CheckName the query returned.
            dvInvoices = New DataView(dsChecks.Tables(0))
            dvInvoices.Sort = SU.Fields.CheckingAccountKey.ToString
            dvInvoices.RowFilter = SU.Fields.CheckPrintLine1.ToString + " Is Not Null"

            ' Starting at 0 means a first row whose account key is 0 skips the lookup and uses the
            ' line-2-first default set on the next line.
            PreviousCheckKey = 0
            CheckNameAnd = SU.Fields.CheckPrintLine2
            For Each dvRow As DataRowView In dvInvoices
                If PreviousCheckKey <> EVDERELNumbers.IntegerValue(dvRow.Row, SU.Fields.CheckingAccountKey.ToString) Then
                    PreviousCheckKey = EVDERELNumbers.IntegerValue(dvRow.Row, SU.Fields.CheckingAccountKey.ToString)
                    dvInvoices2.RowFilter = SU.Fields.CheckingAccountKey.ToString + " = " + PreviousCheckKey.ToString
                    If EVDERELMisc.BooleanValue(dvInvoices2, CheckType.ToString + SU.Fields.PrintPaidByWithName.ToString) Then
                        CheckNameAnd = SU.Fields.CheckPrintLine1
                    Else
                        CheckNameAnd = SU.Fields.CheckPrintLine2
                    End If
                End If

                ' Clearing the length lets one builder be reused for every row.
                CheckName.Length = 0
                If CheckType = SU.LookUpValues.CheckTypes.DirectDeposit Then
                    If Not EVDERELMisc.BooleanValue(dvRow.Row, SU.Fields.ShowCompanyNameOnDirectDeposit.ToString) Then
                        CheckName.Append(" ")
                    End If
                End If
                CheckName.Append(EVDERELStrings.StringValue(dvRow.Row, SU.Fields.CheckingAccount.ToString) & " ")
                If CheckNameAnd = SU.Fields.CheckPrintLine1 Then
                    CheckName.Append("(" & EVDERELStrings.StringValue(dvRow.Row, SU.Fields.CheckPrintLine1.ToString) & ") " & _
                      EVDERELStrings.StringValue(dvRow.Row, SU.Fields.CheckPrintLine2.ToString))
                Else
                    CheckName.Append(EVDERELStrings.StringValue(dvRow.Row, SU.Fields.CheckPrintLine2.ToString) & " (" & _
                      EVDERELStrings.StringValue(dvRow.Row, SU.Fields.CheckPrintLine1.ToString) & ")")
                End If
                CheckName.Append(" -" & EVDERELStrings.PadLeft(EVDERELStrings.StringValue(dvRow.Row, SU.Fields.CheckLine.ToString), 3))
                ' Writing through the row view updates the underlying table row. CheckName is in
                ' neither the sort nor the filter, so the row keeps its place in the view being
                ' enumerated.
                dvRow(SU.Fields.CheckName.ToString) = CheckName.ToString
            Next

            ' The whole table is returned, including rows the filter skipped.
            Return dsChecks.Tables(0)

        Catch ex As Exception
            ' Errors are logged rather than thrown, so callers must test the result for Nothing.
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            Return Nothing
        End Try
    End Function

#End Region

#Region "Assign Checks"

    ''' <summary>
    ''' Runs the full check assignment for a batch and returns an UpdateResults whose ErrorNumber is
    ''' 0 on success. Validation failures return -999 with a message, and exceptions are turned into
    ''' a result by SystemExceptionMessage. With OverrideDirectDeposit true, the DirectDeposit flag
    ''' is ignored, so those invoices are paid by paper check, and the AssignDirectDeposits step is
    ''' skipped.
    ''' </summary>
    Public Function AssignChecksProcess(ByVal BatchKey As Integer, ByVal OverrideDirectDeposit As Boolean) As UpdateResults
        Dim cn As New SqlConnection(ConnectionString())
        Dim Results As UpdateResults
        Dim trans As SqlTransaction = Nothing

        Results = New UpdateResults(0, "")
        Try
            Dim commandParameters() As SqlParameter
            Dim DeleteCommand As SqlCommand
            Dim InsertCommand As SqlCommand
            Dim UpdateCommand As SqlCommand
            Dim dsChecks As DataSet
            Dim dvCheckWizards As DataView
            Dim dvInvoiceDetail As DataView
            Dim TempCheckKey As Integer
            Dim FundName() As String
            Dim drCheck As DataRow
            Dim CheckParameters() As SqlParameter

            cn.Open()
            ' Serializable isolation covers the whole clear, assign and save sequence. Every
            ' Return inside the Try leaves trans set, so the Finally block also rolls back the
            ' clear step.
            trans = cn.BeginTransaction(IsolationLevel.Serializable)

            commandParameters = New SqlParameter() _
              {New SqlParameter("@BatchKey", BatchKey), _
              New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
            ' The clear step runs inside the transaction before anything is reassigned, so a
            ' rollback undoes it too.
            SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, _
            SU.Procedures.Process.ChecksAssignClear.ToString, commandParameters)

            commandParameters = New SqlParameter() _
              {New SqlParameter("@BatchKey", BatchKey), _
              New SqlParameter("@CheckingAccountFundTypeLkUpKey", SU.LookUpValues.CheckingAccountFundTypes.AccountsPayable)}
            dsChecks = SqlHelper.ExecuteDataset(trans, CommandType.StoredProcedure, _
            SU.Procedures.[Select].AssignChecksSelect.ToString, commandParameters)

            ' The procedure returns four result sets whose position fixes their meaning; renaming
            ' them lets later code address the tables by name. The added CombinedInvoices column
            ' is filled by AssignChecks and sent to CheckCombinedInvoices after saving.
            With dsChecks
                .Tables(0).TableName = SU.Tables.InvoiceDetails.ToString
                .Tables(1).TableName = SU.Tables.CheckingAccountWizards.ToString
                .Tables(2).TableName = SU.Tables.Checks.ToString
                .Tables(3).TableName = SU.Tables.Batches.ToString
                .Tables(SU.Tables.Checks.ToString).Columns.Add(SU.Fields.CombinedInvoices.ToString, GetType(Boolean))
                ' The relation adds a unique constraint on Checks.CheckKey and a foreign key on
                ' InvoiceDetails.CheckKey, so a detail may only point at a check row already in
                ' the table. Its default cascade rule also carries any change to a check's
                ' CheckKey over to that check's details.
                .Relations.Add(SU.Tables.Checks.ToString & SU.Tables.InvoiceDetails.ToString, _
                  .Tables(SU.Tables.Checks.ToString).Columns(SU.Fields.CheckKey.ToString), _
                  .Tables(SU.Tables.InvoiceDetails.ToString).Columns(SU.Fields.CheckKey.ToString))
            End With

            dvInvoiceDetail = New DataView()
            dvInvoiceDetail.Table = dsChecks.Tables(SU.Tables.InvoiceDetails.ToString)
            ' An empty batch is rejected before any wizard or check work is done.
            If dvInvoiceDetail.Count = 0 Then
                Return New UpdateResults(-999, "There are no invoices selected to pay.")
            End If

            ' Any detail whose fund has no checking account stops the run. The first
            ' space-separated word of its ChartOfAccount text names the fund, so "101 General"
            ' reports fund 101.
            dvInvoiceDetail.RowFilter = SU.Fields.CheckingAccountKey.ToString & " Is Null"
            If dvInvoiceDetail.Count > 0 Then
                FundName = dvInvoiceDetail(0)(SU.Fields.ChartOfAccount.ToString).ToString.Split(New Char() {" "c})
                Return New UpdateResults(-999, "There is no checking account specified for fund " & FundName(0) & ".")
            End If

            dvCheckWizards = New DataView()
            dvCheckWizards.Table = dsChecks.Tables(SU.Tables.CheckingAccountWizards.ToString)

            ' TempCheckKey is shared ByRef by every AssignChecks call below, so the keys -1, -2
            ' and onward never repeat across payment types or accounts.
            TempCheckKey = 0
            ' Each filter ends in "And " because AssignChecks appends the checking-account
            ' condition. With the override, details split only on AutomaticPayment: 0 goes to
            ' checks using the check wizard, and 1 goes to automatic payments using the electronic
            ' wizard.
            If OverrideDirectDeposit Then
                Results = AssignChecks(dsChecks, dvInvoiceDetail, dvCheckWizards, trans, TempCheckKey, _
                SU.Fields.AutomaticPayment.ToString & "=0 And ", SU.LookUpValues.CheckTypes.Check, SU.Fields.APCheckWizardKey)
                If Results.ErrorNumber <> 0 Then
                    Return Results
                End If
                Results = AssignChecks(dsChecks, dvInvoiceDetail, dvCheckWizards, trans, TempCheckKey, _
                SU.Fields.AutomaticPayment.ToString & "=1 And ", SU.LookUpValues.CheckTypes.AutomaticPayment, SU.Fields.APElectronicWizardKey)
            Else
                ' Without the override there are three passes: details with neither flag set
                ' become checks, DirectDeposit=1 becomes direct deposits, and AutomaticPayment=1
                ' becomes automatic payments. The run stops at the first pass that returns an
                ' error.
                Results = AssignChecks(dsChecks, dvInvoiceDetail, dvCheckWizards, trans, TempCheckKey, _
                SU.Fields.DirectDeposit.ToString & "=0 And " & SU.Fields.AutomaticPayment.ToString & "=0 And ", _
                SU.LookUpValues.CheckTypes.Check, SU.Fields.APCheckWizardKey)
                If Results.ErrorNumber <> 0 Then
                    Return Results
                End If
                Results = AssignChecks(dsChecks, dvInvoiceDetail, dvCheckWizards, trans, TempCheckKey, _
                SU.Fields.DirectDeposit.ToString & "=1 And ", SU.LookUpValues.CheckTypes.DirectDeposit, SU.Fields.APElectronicWizardKey)
                If Results.ErrorNumber <> 0 Then
                    Return Results
                End If
                Results = AssignChecks(dsChecks, dvInvoiceDetail, dvCheckWizards, trans, TempCheckKey, _
                SU.Fields.AutomaticPayment.ToString & "=1 And ", SU.LookUpValues.CheckTypes.AutomaticPayment, SU.Fields.APElectronicWizardKey)
            End If
            ' Catches an error from the last pass of either branch.
            If Results.ErrorNumber <> 0 Then
                Return Results
            End If

            InsertCommand = New SqlCommand
            UpdateCommand = New SqlCommand
            DeleteCommand = New SqlCommand
            ' Checks rows are saved first so their keys exist before the combined flags and the
            ' detail rows that refer to them are written.
            CheckCommands(InsertCommand, UpdateCommand, DeleteCommand, trans, cn)
            SqlHelper.UpdateDataset(InsertCommand, DeleteCommand, UpdateCommand, dsChecks, SU.Tables.Checks.ToString)

            ' Sends each check's CombinedInvoices flag together with the CheckKey the row holds
            ' after the save above.
            For Each drCheck In dsChecks.Tables(SU.Tables.Checks.ToString).Rows
                CheckParameters = New SqlParameter() _
                  {New SqlParameter("@" & SU.Fields.CheckKey.ToString, drCheck(SU.Fields.CheckKey.ToString)), _
                  New SqlParameter("@" & SU.Fields.CombinedInvoices.ToString, drCheck(SU.Fields.CombinedInvoices.ToString)), _
                  New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, _
                SU.Procedures.Insert.CheckCombinedInvoices.ToString, CheckParameters)
            Next

            ' Only the update command is configured, because AssignChecks only changes CheckKey on
            ' existing detail rows; empty insert and delete commands are passed to fill the call.
            InsertCommand = New SqlCommand
            UpdateCommand = New SqlCommand
            DeleteCommand = New SqlCommand
            With UpdateCommand
                .Connection = cn
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.InvoiceDetailCheckKey.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.InvoiceDetailKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.InvoiceDetailKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckKey.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CheckKey.ToString, DataRowVersion.Current, Nothing))
                ' The original ChangedBy and ChangedDate are sent as loaded, alongside the current
                ' CheckKey. The current user is a fixed value rather than one bound to a column.
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ChangedBy.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ChangedBy.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ChangedDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ChangedDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With
            SqlHelper.UpdateDataset(InsertCommand, DeleteCommand, UpdateCommand, dsChecks, SU.Tables.InvoiceDetails.ToString)

            ' The same single-parameter array serves both batch procedures.
            commandParameters = New SqlParameter() {New SqlParameter("@BatchKey", BatchKey)}
            SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, _
            SU.Procedures.Process.ChecksAssignComplete.ToString, commandParameters)
            If Not OverrideDirectDeposit Then
                SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, _
                SU.Procedures.Process.AssignDirectDeposits.ToString, commandParameters)
            End If

            ' Logging runs on the same transaction, so a failure here also rolls back the
            ' assignment.
            ExecuteStoredProcedure(SU.Procedures.Process.ProcessLogInsert.ToString, New SqlParameter() _
              {New SqlParameter("@" & SU.Fields.BatchKey.ToString, BatchKey), _
              New SqlParameter("@" & SU.Fields.ModuleLkUpKey.ToString, SU.LookUpValues.Modules.AccountsPayable), _
              New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}, trans)

            ' Setting trans to Nothing after the commit is what keeps the Finally block from
            ' rolling back.
            trans.Commit()
            trans.Dispose()
            trans = Nothing

        Catch ex As Exception
            ' The error becomes the returned result; the rollback happens in Finally.
            Results = SystemExceptionMessage(ex)
        Finally
            If trans IsNot Nothing Then
                trans.Rollback()
            End If
            If cn IsNot Nothing AndAlso cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
            cn.Dispose()
        End Try

        Return Results
    End Function

    ''' <summary>
    ''' Runs one payment-type pass. For each checking-account wizard row, it takes the details that
    ''' match InvoiceRowFilter and that account, orders them, and splits them into Checks rows by
    ''' payment group, check line and the format's detail-line capacity. It returns a -999 result
    ''' for a missing format, or for a format with fewer than two detail lines when multiple
    ''' invoices or invoice breaks are on. Exceptions go back to AssignChecksProcess, and
    ''' dvInvoiceDetail is left with the last filter and sort applied.
    ''' </summary>
    Private Function AssignChecks(ByRef dsCheckDetails As DataSet, ByRef dvInvoiceDetail As DataView, _
    ByRef dvCheckWizards As DataView, ByRef trans As SqlTransaction, ByRef TempCheckKey As Integer, _
    ByVal InvoiceRowFilter As String, ByVal CheckType As SU.LookUpValues.CheckTypes, ByVal WizardKeyField As SU.Fields) As UpdateResults

        Try
            Dim BatchKey As Integer
            Dim CheckDate As Date
            Dim CheckTypeDisplay As String
            Dim AllowMultipleInvoices As Boolean
            Dim BreakOnInvoiceChange As Boolean
            Dim CombineInvoices As Boolean
            Dim TombstoneCheck As Boolean
            Dim CheckDetailsOnCheck As Integer
            Dim CheckAmount As Decimal
            Dim dr As DataRow
            Dim dsWizard As DataSet
            Dim dsGroupFields As DataSet
            Dim dvFields As DataView
            Dim CheckCounter As Integer
            Dim InvoiceCounter As Integer
            Dim LineCounter As Integer
            Dim PaymentGroup As Integer
            Dim InvoiceGroup As Integer
            Dim LineItem As Integer
            Dim CurrentLineCount As Integer
            Dim CheckOrderBy As Text.StringBuilder
            Dim CurrentLineItem As String
            Dim PreviousLineItem As String
            Dim FieldName() As String
            Dim DataChanged As Boolean
            Dim CombinedInvoices As Boolean

            ' The batch key and print date come from the Batches table and are stamped on every
            ' check row created here.
            BatchKey = EVDERELNumbers.IntegerValue(dsCheckDetails, SU.Tables.Batches.ToString, SU.Fields.BatchKey.ToString)
            CheckDate = EVDERELDates.DateValue(dsCheckDetails.Tables(SU.Tables.Batches.ToString).Rows(0), SU.Fields.PrintCheckDate.ToString, True, False)

            If CheckType = SU.LookUpValues.CheckTypes.DirectDeposit Then
                CheckTypeDisplay = "direct deposit"
            ElseIf CheckType = SU.LookUpValues.CheckTypes.AutomaticPayment Then
                CheckTypeDisplay = "automatic payment"
            Else
                CheckTypeDisplay = "check"
            End If

            ' An account whose filtered details are empty is skipped, so a missing format only
            ' matters for accounts that have something to pay.
            For Each drvWizardRow As DataRowView In dvCheckWizards
                dvInvoiceDetail.RowFilter = InvoiceRowFilter & SU.Fields.CheckingAccountKey.ToString & "=" & _
                drvWizardRow.Item(SU.Fields.CheckingAccountKey.ToString).ToString
                If dvInvoiceDetail.Count > 0 Then
                    ' WizardKeyField picks the format column: the check format for checks, and the
                    ' electronic format for direct deposits and automatic payments.
                    Dim WizardKey As Integer = EVDERELNumbers.IntegerValue(drvWizardRow.Row, WizardKeyField.ToString)
                    If WizardKey = 0 Then
                        Return New UpdateResults(-999, _
                        "Missing default " & CheckTypeDisplay & " format for checking account " & _
                        EVDERELStrings.StringValue(drvWizardRow.Row, SU.Fields.CheckingAccount.ToString))
                    End If

                    dsWizard = SqlHelper.ExecuteDataset(trans, CommandType.StoredProcedure, _
                     SU.Procedures.[Select].CheckingAccountWizardKeySelect.ToString, New SqlParameter("@Key", WizardKey))
                    BreakOnInvoiceChange = EVDERELMisc.BooleanValue(dsWizard, SU.Fields.BreakOnInvoiceChange.ToString)
                    AllowMultipleInvoices = EVDERELMisc.BooleanValue(dsWizard, SU.Fields.AllowMultipleInvoices.ToString)
                    CombineInvoices = EVDERELMisc.BooleanValue(dsWizard, SU.Fields.CombineInvoices.ToString)
                    TombstoneCheck = EVDERELMisc.BooleanValue(dsWizard, SU.Fields.Tombstone.ToString)
                    CheckDetailsOnCheck = EVDERELNumbers.IntegerValue(dsWizard, SU.Fields.CheckDetailsOnCheck.ToString)
                    dsWizard.Dispose()
                    dvInvoiceDetail.RowFilter = InvoiceRowFilter & SU.Fields.CheckingAccountKey.ToString & "=" & _
                    drvWizardRow.Item(SU.Fields.CheckingAccountKey.ToString).ToString
                    ' A format that allows several invoices or breaks on invoice change must print
                    ' at least two detail lines. In break mode with multiple invoices, the first
                    ' invoice on a check alone takes two counted lines.
                    If (AllowMultipleInvoices Or BreakOnInvoiceChange) And CheckDetailsOnCheck < 2 Then
                        Return New UpdateResults(-999, _
                        CheckTypeDisplay & " format has inadequate detail lines for checking account " & _
                        EVDERELStrings.StringValue(drvWizardRow.Row, SU.Fields.CheckingAccount.ToString))
                    End If

                    dsGroupFields = SqlHelper.ExecuteDataset(trans, CommandType.StoredProcedure, _
                    SU.Procedures.[Select].CheckingAccountGroup.ToString, New SqlParameter("@WizardKey", WizardKey))

                    CheckOrderBy = New Text.StringBuilder()
                    ' The base sort keeps each payment group's details together, then orders them
                    ' by check line and by invoice print text, which the grouping loop below
                    ' relies on.
                    CheckOrderBy.Append(SU.Fields.PaymentGroup.ToString & ", " & SU.Fields.CheckLine.ToString & ", " & SU.Fields.CheckPrintDetail.ToString)

                    dvFields = New DataView()
                    dvFields.Table = dsGroupFields.Tables(0)
                    ' Only wizard fields whose control name starts with Group are considered, in
                    ' FieldOrder, and only those whose name has exactly two dot-separated parts.
                    dvFields.RowFilter = SU.Fields.UserControlName.ToString & " Like 'Group*'"
                    dvFields.Sort = SU.Fields.FieldOrder.ToString

                    For Each drvOrderBy As DataRowView In dvFields
                        FieldName = EVDERELStrings.StringValue(drvOrderBy.Row, SU.Fields.WizardFieldName.ToString).Split(New Char() {"."c})
                        If FieldName.GetUpperBound(0) = 1 Then
                            ' The empty Case branches fall through to the append, so only
                            ' InvoiceDate, UnpaidAmount, PaidAmount and ChartOfAccount become
                            ' extra sort keys, matched without regard to case under Option Compare
                            ' Text. For example, "X.PaidAmount" adds PaidAmount, while
                            ' "X.VendorName" and "A.B.C" add nothing.
                            Select Case FieldName(1)
                                Case SU.Fields.InvoiceDate.ToString
                                Case SU.Fields.UnpaidAmount.ToString
                                Case SU.Fields.PaidAmount.ToString
                                Case SU.Fields.ChartOfAccount.ToString
                                Case Else : Continue For
                            End Select
                            EVDERELStrings.StringBuilderAppend(CheckOrderBy, "", ", ", FieldName(1))
                        End If
                    Next
                    dsGroupFields.Dispose()

                    dvInvoiceDetail.Sort = CheckOrderBy.ToString

                    ' Per-account state: InvoiceGroup and CurrentLineCount hold the open check's
                    ' payment group and check line, CheckCounter the line number given to that
                    ' check, LineCounter the lines used on it, InvoiceCounter the invoices counted
                    ' in break mode, and dr the open Checks row. CombinedInvoices marks a check
                    ' that has switched to counting by invoice.
                    CheckCounter = 0
                    InvoiceGroup = 0
                    CurrentLineCount = 0
                    LineCounter = 0
                    InvoiceCounter = 0
                    CheckAmount = 0
                    CurrentLineItem = ""
                    PreviousLineItem = ""
                    dr = Nothing
                    CombinedInvoices = False

                    Dim dvCombine As New DataView(dvInvoiceDetail.Table)

                    For Each drvInvoiceDetail As DataRowView In dvInvoiceDetail
                        PaymentGroup = EVDERELNumbers.IntegerValue(drvInvoiceDetail.Row, SU.Fields.PaymentGroup.ToString)
                        LineItem = EVDERELNumbers.IntegerValue(drvInvoiceDetail.Row, SU.Fields.CheckLine.ToString)
                        CurrentLineItem = EVDERELStrings.StringValue(drvInvoiceDetail.Row, SU.Fields.CheckPrintDetail.ToString)
                        DataChanged = False
                        ' A new payment group or check line always starts a new check, after the
                        ' previous check's combined flag is recorded.
                        If PaymentGroup <> InvoiceGroup Or LineItem <> CurrentLineCount Then
                            If dr IsNot Nothing Then
                                dr.Item(SU.Fields.CombinedInvoices.ToString) = CombinedInvoices
                            End If
                            DataChanged = True
                            CombinedInvoices = False
                            If PaymentGroup = InvoiceGroup And CheckCounter >= LineItem Then
                                CheckCounter = CheckCounter + 1
                            Else
                                CheckCounter = LineItem
                            End If
                        Else
                            If AllowMultipleInvoices Or BreakOnInvoiceChange Then
                                If LineCounter >= CheckDetailsOnCheck _
                                Or (BreakOnInvoiceChange And AllowMultipleInvoices And LineCounter = CheckDetailsOnCheck - 1 And CurrentLineItem <> PreviousLineItem) Then
                                    ' With CombineInvoices on, the first overflow switches the
                                    ' check to combined mode instead of starting a new one:
                                    ' LineCounter drops to the invoice count and details stop
                                    ' adding lines. With capacity 3, multiple invoices and no
                                    ' break, rows 1-3 reach LineCounter 3, row 4 resets it to 0,
                                    ' and that check never overflows again.
                                    If CombineInvoices AndAlso AllowMultipleInvoices = True AndAlso Not CombinedInvoices AndAlso _
                                    LineCounter > InvoiceCounter Then
                                        LineCounter = InvoiceCounter
                                        CombinedInvoices = True
                                    Else
                                        CheckCounter = CheckCounter + 1
                                        DataChanged = True
                                    End If
                                    If dr IsNot Nothing Then
                                        dr.Item(SU.Fields.CombinedInvoices.ToString) = CombinedInvoices
                                    End If
                                End If
                            End If
                        End If

                        ' Closes the previous check with its summed amount; a zero total becomes
                        ' NoCheck unless the format is a tombstone check.
                        If DataChanged Then
                            If dr IsNot Nothing Then
                                dr.Item(SU.Fields.CheckAmount.ToString) = CheckAmount
                                If CheckAmount = 0 AndAlso Not TombstoneCheck Then
                                    dr.Item(SU.Fields.CheckTypeLkUpKey.ToString) = SU.LookUpValues.CheckTypes.NoCheck
                                End If
                            End If
                            ' The check row is added before any detail row takes its key, as the
                            ' foreign key on CheckKey requires.
                            TempCheckKey = TempCheckKey - 1
                            dr = dsCheckDetails.Tables(SU.Tables.Checks.ToString).NewRow
                            dr.Item(SU.Fields.CheckKey.ToString) = TempCheckKey
                            dr.Item(SU.Fields.CheckTypeLkUpKey.ToString) = CheckType
                            dr.Item(SU.Fields.BatchKey.ToString) = BatchKey
                            dr.Item(SU.Fields.CheckingAccountKey.ToString) = drvWizardRow.Item(SU.Fields.CheckingAccountKey.ToString)
                            dr.Item(SU.Fields.InvoiceGroup.ToString) = PaymentGroup
                            dr.Item(SU.Fields.PrintCheckDate.ToString) = CheckDate
                            dr.Item(SU.Fields.ReprintCheck.ToString) = False
                            dr.Item(SU.Fields.CheckLine.ToString) = CheckCounter
                            dr.Item(SU.Fields.PayeeTypeLkUpKey.ToString) = SU.LookUpValues.PayeeTypes.CheckPayee
                            dr.Item(SU.Fields.PrintStatusLkUpKey.ToString) = SU.LookUpValues.PrintStatuss.NotPrinted
                            dr.Item(SU.Fields.CombinedInvoices.ToString) = CombinedInvoices
                            dsCheckDetails.Tables(SU.Tables.Checks.ToString).Rows.Add(dr)
                            InvoiceGroup = PaymentGroup
                            CurrentLineCount = LineItem
                            CheckAmount = 0
                            LineCounter = 0
                            InvoiceCounter = 0
                            ' In break mode, the first invoice on a check uses a line of its own.
                            If BreakOnInvoiceChange Then
                                LineCounter = LineCounter + 1
                                InvoiceCounter = InvoiceCounter + 1
                            End If
                            PreviousLineItem = CurrentLineItem
                        ElseIf PreviousLineItem <> CurrentLineItem Then
                            PreviousLineItem = CurrentLineItem
                            If BreakOnInvoiceChange Then
                                LineCounter = LineCounter + 1
                                InvoiceCounter = InvoiceCounter + 1
                            End If
                        End If
                        ' CheckKey is in neither the view's filter nor its sort, so writing it
                        ' does not move the row being enumerated.
                        drvInvoiceDetail.Item(SU.Fields.CheckKey.ToString) = TempCheckKey
                        CheckAmount = CheckAmount + EVDERELNumbers.DecimalValue(drvInvoiceDetail.Row, SU.Fields.PaidAmount.ToString)
                        ' In combined mode, details no longer use lines; only new invoices count,
                        ' and only in break mode.
                        If AllowMultipleInvoices And Not CombinedInvoices Then
                            LineCounter = LineCounter + 1
                        End If
                    Next
                    ' The account's last check is closed here, because no later row triggers its
                    ' closing.
                    If dr IsNot Nothing Then
                        dr.Item(SU.Fields.CheckAmount.ToString) = CheckAmount
                        If CheckAmount = 0 AndAlso Not TombstoneCheck Then
                            dr.Item(SU.Fields.CheckTypeLkUpKey.ToString) = SU.LookUpValues.CheckTypes.NoCheck
                        End If
                    End If
                End If
            Next
            Return New UpdateResults(0, "")
        Catch ex As Exception
            ' Rethrows with the original stack trace so the caller's handler builds the result and
            ' rolls back.
            Throw
        End Try
    End Function

#End Region

End Class
