' Builds the record-selection formula for general ledger reports and saves general ledger datasets
' through stored-procedure commands. MainReportSelection joins parenthesized clauses through
' MainReportSelectionAdd, pulling a carry-forward count from the database for non-16303 report
' types. GlFlexWizardSave writes a report definition and its selection and parameter tables, then
' copies report security, either in its own serializable transaction or in one the caller
' supplies. GlFundsSave writes a fund row, its activity rows and, for existing funds, its
' chart-of-accounts rows in one transaction. GlFundsChartOfAccountsSave writes the chart rows
' alone. Option Compare Text makes the = and > string tests below compare as text rather than
' binary.
Option Compare Text
Imports JalnoRen
Imports JalnoRen.Data
Imports System.Data
Imports System.Data.SqlClient
Imports NortaNix
Imports EVDEREL.EVDERELStrings
Imports EVDEREL.EVDERELNumbers
Imports SasBaseClasses
Partial Public Class GeneralLedger
	Inherits SasBusiness

    ''' <summary>
    ''' Returns a filter string made of parenthesized clauses. Each clause is joined with AND except
    ''' the date-range group, whose members are joined with OR inside one set of parentheses.
    ''' Example: RecordSelection "X", report type 16303 and IncludeAccountsWithNoActivity False give
    ''' "(X) AND (([Variables].[ProcessingMonth] Between ...)) AND
    ''' ([vglFlexibleFinancials].[ZeroRecord]=0)". strAccountTypes is inserted verbatim inside "in
    ''' (...)", so it must already be a comma-separated list in formula syntax.
    ''' </summary>
    Public Function MainReportSelection(ByVal FormulaVariables As UniqueStrings, ByVal strAccountTypes As String, ByVal IncludeAccountsWithNoActivity As Boolean, ByVal RecordSelection As String, ByVal ReportTypeLkUpKey As Integer, ByVal ReportKey As Integer) As String

        Dim strSelection As New System.Text.StringBuilder


        ' The builder is still empty here, so the "And" connector is never written, and an empty
        ' RecordSelection adds nothing.
        MainReportSelectionAdd(strSelection, RecordSelection, "And")

        ' The date-range clauses are collected separately so that their ORs stay grouped before
        ' the group is ANDed onto the main selection.
        Dim strDateRangeSelection As System.Text.StringBuilder = New System.Text.StringBuilder

        ' Report type key 16303 tests only the processing month against the fiscal year. Every
        ' other type gets the AP/PO journal clause, one clause per formula variable and,
        ' optionally, a carry-forward clause.
        If ReportTypeLkUpKey = 16303 Then
            MainReportSelectionAdd(strDateRangeSelection, "[Variables].[ProcessingMonth] Between [vglFundsFiscalYears].[FiscalYearBegin] AND [vglFundsFiscalYears].[FiscalYearEnd] ", "OR")
        Else
            MainReportSelectionAdd(strDateRangeSelection, "[vglFlexibleFinancials].[JournalCode] in ('AP','PO')", "OR")
            For i As Integer = 0 To FormulaVariables.Count - 1
                ' Turns a name such as "Variables.PeriodEnd" into "[Variables].[PeriodEnd]" by
                ' replacing the prefix and appending the closing bracket. The result is then
                ' tested against the fiscal-year bounds.
                MainReportSelectionAdd(strDateRangeSelection, FormulaVariables(i).ToString.Replace("Variables.", "[Variables].[") & "] Between [vglFundsFiscalYears].[FiscalYearBegin] AND [vglFundsFiscalYears].[FiscalYearEnd] ", "OR")
            Next
            ' The first column of the row returned for ReportKey is read as a count, and a
            ' positive value turns on the carry-forward clause.
            Dim datCarryForward As DataRow = GetDataRow(SU.Procedures.Count.GlReportCarryForwardGetByReportKey.ToString, "@ReportKey", ReportKey)
            If IntegerValue(datCarryForward, 0) > 0 Then
                ' Matches fiscal years that overlap the span from BeginningMonth to
                ' ProcessingMonth, so that balances carried forward from earlier years are still
                ' selected.
                MainReportSelectionAdd(strDateRangeSelection, "[Variables].[BeginningMonth] < [vglFundsFiscalYears].[FiscalYearEnd] AND [Variables].[ProcessingMonth]>[vglFundsFiscalYears].[FiscalYearBegin] ", "OR")
            End If
        End If

        If strDateRangeSelection.Length <> 0 Then
            MainReportSelectionAdd(strSelection, strDateRangeSelection.ToString, "AND")
        End If
        If Not IncludeAccountsWithNoActivity Then
            MainReportSelectionAdd(strSelection, "[vglFlexibleFinancials].[ZeroRecord]=0", "AND")
        End If
        If strAccountTypes > "" Then
            MainReportSelectionAdd(strSelection, "[vglAccountTypes].[AccountTypeID] in (" & strAccountTypes & ")", "AND")
        End If

        Return strSelection.ToString

    End Function

		''' <summary>
		''' Appends strAdd in parentheses to strRecordSelection. The AndOr connector is written only
		''' when the builder already holds text, and an empty strAdd is skipped. Example: an empty
		''' builder plus "A" gives "(A)". Adding "B" with "OR" then gives "(A) OR (B)".
		''' </summary>
		Private Sub MainReportSelectionAdd(ByRef strRecordSelection As System.Text.StringBuilder, ByVal strAdd As String, ByVal AndOr As String)
		If strAdd = "" Then Exit Sub
		If strRecordSelection.Length = 0 Then
			strRecordSelection.Append("(" & strAdd & ")")
		Else
			strRecordSelection.Append(" " & AndOr & " (" & strAdd & ")")
		End If
	End Sub

    ''' <summary>
    ''' Saves a report-wizard dataset. When cnMain is Nothing, the method opens its own connection
    ''' and serializable transaction, and it commits, rolls back and closes them itself. Errors are
    ''' then returned as UpdateResults. When a connection is passed in, trans must belong to it. The
    ''' caller then owns commit and rollback, and exceptions are rethrown so the caller's
    ''' transaction can be undone.
    ''' </summary>
    Private Function GlFlexWizardSave(ByVal ds As DataSet, ByVal trans As SqlTransaction, ByVal cnMain As SqlConnection, ByVal ReportKey As Integer) As NortaNix.UpdateResults

        Dim cmdInsert As New SqlCommand
        Dim cmdUpdate As New SqlCommand
        Dim cmdDelete As New SqlCommand
        Dim results As New NortaNix.UpdateResults(0, "")
        ' True only when this method created the connection and transaction. It decides who
        ' commits, rolls back and disposes.
        Dim BeginTrans As Boolean = False

        Try
            If cnMain Is Nothing Then

                BeginTrans = True
                cnMain = New SqlConnection(ConnectionString)
                cnMain.Open()
                trans = cnMain.BeginTransaction(IsolationLevel.Serializable)

            End If
            ' The same three command objects are reconfigured by each helper before each
            ' UpdateDataset call, so a helper must run before the update of its table.
            suWizardCommands(cmdInsert, cmdUpdate, cmdDelete, trans, cnMain)
            SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, ds.Tables(0).TableName)

            ' Both sides of And are evaluated. The child tables are saved only when the first
            ' table still has rows and the dataset carries more than one table.
            If ds.Tables(0).Rows.Count > 0 And ds.Tables.Count > 1 Then

                RwReportSelectionCommands(cmdInsert, cmdUpdate, cmdDelete, trans, cnMain)
                SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, SU.Tables.RwReportSelection.ToString)

                RwReportParameterCommands(cmdInsert, cmdUpdate, cmdDelete, trans, cnMain, True)
                SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, SU.Tables.RwReportParameters.ToString)

                ' A ReportKey of 0 falls back to the RwReportKey value held in the dataset, which
                ' the security copy below needs.
                If ReportKey = 0 Then
                    ReportKey = IntegerValue(ds, SU.Fields.RwReportKey.ToString)
                End If
                ' Runs inside the same transaction, so a failure here also undoes the report rows
                ' saved above.
                SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Insert.RwReportCopySecurity.ToString, New SqlParameter() {New SqlParameter(SU.Fields.ReportKey.ToString, ReportKey)})
            End If


            If BeginTrans Then
                trans.Commit()
            End If

        Catch ex As Exception
            ' With a caller-owned transaction, this assignment is discarded by the rethrow, and
            ' the caller sees the exception instead.
            results = SystemExceptionMessage(ex)
            If BeginTrans Then
                If Not (trans Is Nothing) Then
                    trans.Rollback()
                End If
            Else
                Throw
            End If
        Finally
            ' Only a connection opened here is closed and disposed, while a caller's connection is
            ' left open for further work.
            If BeginTrans Then
                If Not cnMain Is Nothing AndAlso cnMain.State <> ConnectionState.Closed Then
                    cnMain.Close()
                End If
                cnMain.Dispose()
            End If
        End Try

        Return results


    End Function


    ''' <summary>
    ''' Saves a fund. A dataset holding a single deleted fund row is deleted on its own. In every
    ''' other case the fund table, the activity table and, for an existing fund, the
    ''' chart-of-accounts table are written in one transaction. Errors are rolled back and returned
    ''' as UpdateResults rather than thrown.
    ''' </summary>
    Private Function GlFundsSave(ByVal ds As DataSet) As NortaNix.UpdateResults

        Dim cnMain As New SqlConnection(ConnectionString)
        Dim trans As SqlTransaction = Nothing
        Dim cmdInsert As New SqlCommand
        Dim cmdUpdate As New SqlCommand
        Dim cmdDelete As New SqlCommand
        Dim results As New NortaNix.UpdateResults(0, "")
        ' Here the flag means the first fund row is new rather than that a transaction was
        ' started. It keeps the chart-of-accounts save from running for a new fund.
        Dim BeginTrans As Boolean = False

        ' This runs before the Try, so an empty first table throws to the caller instead of being
        ' returned as a result.
        If ds.Tables(0).Rows(0).RowState = DataRowState.Added Then BeginTrans = True

        Try
            ' A deleted row only exposes its Original values, which is why every delete parameter
            ' reads DataRowVersion.Original.
            If ds.Tables(0).Rows(0).RowState = DataRowState.Deleted AndAlso ds.Tables(0).Rows.Count = 1 Then

                Dim rw As DataRow = ds.Tables(0).Rows(0)
                Dim FundParams As SqlParameter() = {New SqlParameter("@" & SU.Fields.FundKey.ToString, rw(SU.Fields.FundKey.ToString, DataRowVersion.Original)), _
                                                    New SqlParameter("@Original_" & SU.Fields.ChangedBy.ToString, rw(SU.Fields.ChangedBy.ToString, DataRowVersion.Original)), _
                                                    New SqlParameter("@Original_" & SU.Fields.DateChanged.ToString, rw(SU.Fields.DateChanged.ToString, DataRowVersion.Original)), _
                                                    New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                ' This runs on its own connection string outside any transaction, so trans stays
                ' Nothing and the commit below is skipped for this path.
                SqlHelper.AsyncExecuteNonQuery(ConnectionString, CommandType.StoredProcedure, SU.Procedures.Delete.GeneralLedgerFunds.ToString, FundParams)
                rw = Nothing
                ' Accepting changes on a deleted row removes it from the table, which leaves the
                ' dataset matching the delete just requested.
                ds.Tables(0).Rows(0).AcceptChanges()
            Else
                With cmdInsert
                    cnMain.Open()
                    trans = cnMain.BeginTransaction
                    .Connection = cnMain
                    .Transaction = trans
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Insert.GeneralLedgerFunds.ToString
                    ' Each parameter with a source column reads its value from the matching column
                    ' of the row being written. Parameters with an empty source column, such as
                    ' @CurrentUserKey, carry the fixed value given here.
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.AccountNumber.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AccountNumber.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.FundsDescription.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FundsDescription.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.FundsActiveFlag.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FundsActiveFlag.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Proprietary.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Proprietary.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.DefaultTransactionAccount.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DefaultTransactionAccount.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.EffectiveDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EffectiveDate.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.EndingDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EndingDate.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.FundKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FundKey.ToString, DataRowVersion.Current, Nothing))
                End With
                With cmdUpdate

                    .Connection = cnMain
                    .Transaction = trans
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Update.GeneralLedgerFunds.ToString
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.FundKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FundKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.AccountNumber.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AccountNumber.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.FundsDescription.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FundsDescription.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.FundsActiveFlag.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FundsActiveFlag.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Proprietary.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Proprietary.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.DefaultTransactionAccount.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DefaultTransactionAccount.ToString, DataRowVersion.Current, Nothing))
                    ' The row's ChangedBy and DateChanged values as they were loaded are sent with
                    ' update and delete, not the edited ones.
                    .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ChangedBy.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ChangedBy.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.DateChanged.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DateChanged.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With
                With cmdDelete
                    .Connection = cnMain
                    .Transaction = trans
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Delete.GeneralLedgerFunds.ToString
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.FundKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FundKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ChangedBy.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ChangedBy.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.DateChanged.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DateChanged.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With
                ' The fund table is saved first, so the activity commands built below see the fund
                ' row in its saved state.
                SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, ds.Tables(0).TableName)
                If ds.Tables(0).Rows.Count > 0 Then
                    DataClearNulls(ds, SU.Tables.GeneralLedgerFundsActivity.ToString, SU.Fields.LedgerKey.ToString)
                    ' New command objects are needed because the previous ones still hold the fund
                    ' parameters.
                    cmdInsert = New SqlCommand
                    cmdUpdate = New SqlCommand
                    cmdDelete = New SqlCommand
                    With cmdInsert
                        .Connection = cnMain
                        .Transaction = trans
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Insert.GLFundsActivity.ToString
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.LedgerKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LedgerKey.ToString, DataRowVersion.Current, Nothing))
                        ' FundKey is fixed at command creation from the first fund row, not bound
                        ' to a column. Every activity inserted in this call is therefore tied to
                        ' that fund, while updates use each row's own FundKey column.
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.FundKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, ds.Tables(0).Rows(0)(SU.Fields.FundKey.ToString)))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.ActivityTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ActivityTypeKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With
                    With cmdUpdate

                        .Connection = cnMain
                        .Transaction = trans
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Update.GLFundsActivity.ToString
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.FundsActivityKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FundsActivityKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.LedgerKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LedgerKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.FundKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FundKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.ActivityTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ActivityTypeKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ChangedBy.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ChangedBy.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.DateChanged.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DateChanged.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With

                    With cmdDelete
                        .Connection = cnMain
                        .Transaction = trans
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Delete.GLFundsActivity.ToString
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.FundsActivityKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FundsActivityKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ChangedBy.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ChangedBy.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.DateChanged.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DateChanged.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With
                    SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, ds.Tables(SU.Tables.GeneralLedgerFundsActivity.ToString).TableName)
                    ' Chart-of-accounts rows are saved only for a fund that already existed,
                    ' inside the same transaction as the fund and activity rows.
                    If Not BeginTrans Then

                        DataClearNulls(ds, SU.Tables.GeneralLedgerFundsChartOfAccounts.ToString, SU.Fields.GlFundsChartOnlyAccountsKey.ToString)
                        Dim rwUpdate As DataRow = ds.Tables(0).Rows(0)
                        ' The helper is given the shared connection and transaction plus the fund
                        ' key from the first fund row, and it prepares the three commands for the
                        ' chart table.
                        GlFundsChartOfAccountsProcs(cmdInsert, cmdUpdate, cmdDelete, cnMain, trans, rwUpdate(SU.Fields.FundKey.ToString))
                        SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, ds.Tables(SU.Tables.GeneralLedgerFundsChartOfAccounts.ToString).TableName)

                    End If

                End If

            End If
            ' trans is Nothing on the delete path, so only the transactional save path commits
            ' here.
            If Not trans Is Nothing Then trans.Commit()

        Catch ex As Exception
            ' The rollback undoes the fund, activity and chart writes together. The error is then
            ' turned into the returned result instead of propagating.
            If Not trans Is Nothing Then trans.Rollback()
            results = SystemExceptionMessage(ex)
        Finally
            If Not cnMain Is Nothing AndAlso cnMain.State <> ConnectionState.Closed Then
                cnMain.Close()
            End If
            cnMain.Dispose()

        End Try
        Return results
    End Function

    ''' <summary>
    ''' Saves only the chart-of-accounts table for FundKey, with no transaction. Each row is written
    ''' as UpdateDataset reaches it, so a failure part way leaves earlier rows saved. Errors come
    ''' back as UpdateResults. Unlike the chart save inside GlFundsSave, this path also runs for new
    ''' funds.
    ''' </summary>
    Private Function GlFundsChartOfAccountsSave(ByVal ds As DataSet, ByVal FundKey As Object) As NortaNix.UpdateResults

        Dim cnMain As New SqlConnection(ConnectionString)
        Dim cmdInsert As New SqlCommand
        Dim cmdUpdate As New SqlCommand
        Dim cmdDelete As New SqlCommand
        Dim results As New NortaNix.UpdateResults(0, "")
        Try
            DataClearNulls(ds, SU.Tables.GeneralLedgerFundsChartOfAccounts.ToString, SU.Fields.GlFundsChartOnlyAccountsKey.ToString)
            ' The commands are bound to cnMain before it is opened. Nothing for the transaction
            ' means each command runs on the bare connection.
            GlFundsChartOfAccountsProcs(cmdInsert, cmdUpdate, cmdDelete, cnMain, Nothing, FundKey)
            cnMain.Open()
            SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, ds.Tables(SU.Tables.GeneralLedgerFundsChartOfAccounts.ToString).TableName)

        Catch ex As Exception
            results = SystemExceptionMessage(ex)
        Finally
            If Not cnMain Is Nothing AndAlso cnMain.State <> ConnectionState.Closed Then
                cnMain.Close()
            End If
            cnMain.Dispose()

        End Try

        Return results
    End Function

End Class
