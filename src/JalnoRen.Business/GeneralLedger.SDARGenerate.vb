' Generates state report references for general ledger accounts. For each state report name, it
' fetches the GL accounts of that report type and reads reference ranges from a named sheet of the
' state report workbook through SouthDakotaArReferenceTable. It assigns each account the most
' specific reference whose range and fund selection cover it, then saves the accounts. After every
' report name is processed, it runs one update procedure for the report year. Option Compare Text
' makes the "=" string tests below case-insensitive, so a type letter of "b" is handled like "B".
Option Compare Text
Imports System.Data.Sql
Imports System.Data.SqlTypes
Imports NortaNix
Imports JalnoRen.SasControls
Imports FarPoint.Win.Spread
Imports System.Data.SqlClient
Imports EVDEREL

Partial Public Class GeneralLedger
    Inherits SasBusiness

#Region "SDAR Generate"
    ''' <summary>Populates tblStateReportsChartOfAccounts from tblStateReportsNames and the state report workbook</summary>
    Public Function SDARGenerate(ds As DataSet, YearValueDataRow As DataRow, StateReportsNames As DataTable, _
                                 Coop As Boolean, BalSubAcct As Boolean, ExpFac As Boolean, ExpOpUnit As Boolean, _
                                 RevOpUnit As Boolean, ExpSubObj As Boolean) As NortaNix.UpdateResults
        ' This placeholder is overwritten by the SpreadSheetOpen result, so a successful run
        ' returns whatever SpreadSheetOpen reported.
        Dim SDARUpdated As New NortaNix.UpdateResults(-999, "Nothing to generate.")
        Dim SqlConn As SqlClient.SqlConnection = New SqlConnection(ConnectionString)
        Dim tran As SqlTransaction = Nothing
        Try
            Dim suSpread1 As New SasControls.SuSpread
            ' The workbook file name comes from the year row and is resolved against the
            ' application's startup folder before the spreadsheet is opened.
            Dim ExcelName As String = EvderelStrings.StringValue(YearValueDataRow, NortaNix.SU.Fields.ExcelName.ToString)
            ' The fiscal year end is read from the first row of the first table and is used only
            ' by the final update procedure.
            Dim FiscalYearEnd As Date = EvderelDates.DateValue(ds.Tables(0).Rows(0), NortaNix.SU.Fields.FiscalYearEnd.ToString, False, False)
            Dim StateReportKey As Integer = EvderelNumbers.IntegerValue(ds, NortaNix.SU.Fields.StateReportKey.ToString)
            SDARUpdated = SpreadSheetOpen(suSpread1, IO.Path.Combine(Application.StartupPath, ExcelName))
            If SDARUpdated.ErrorNumber <> 0 Then Return SDARUpdated

            'For each column in StateReportsNames
            Dim dvStateReportsNames As DataView = New DataView(StateReportsNames)
            ' This view is shared by every branch, and each branch resets its RowFilter. In coop
            ' mode, SouthDakotaArReferenceTable builds its Fund columns from whatever rows the
            ' filter leaves visible.
            Dim dvChartOfAccounts As DataView = New DataView(ds.Tables(NortaNix.SU.Tables.ChartOfAccount.ToString))
            Dim sqlParameters() As SqlClient.SqlParameter

            ' Each report name row carries a type letter: B, F, R or E. A row with any other
            ' letter still has its accounts fetched and saved, but no reference is assigned to
            ' them.
            For Each dvRow As DataRowView In dvStateReportsNames
                Dim StateReportType As String = EvderelStrings.StringValue(dvRow.Row, NortaNix.SU.Fields.StateReportType.ToString)
                Dim Balance As Boolean = StateReportType = "B"
                Dim Revenue As Boolean = StateReportType = "R"
                Dim Expenditure As Boolean = StateReportType = "E"
                ' "F" (beginning fund balance) is sent to the fetch as a balance report, because
                ' @Balance is set for both B and F.
                Dim Beginning As Boolean = StateReportType = "F"

                'Retrieve GL accounts.
                sqlParameters = { _
                    New SqlClient.SqlParameter("@StateReportKey", StateReportKey), _
                    New SqlClient.SqlParameter("@StateReportNameKey", dvRow.Item(NortaNix.SU.Fields.StateReportNameKey.ToString)), _
                    New SqlClient.SqlParameter("@StateReportYearKey", YearValueDataRow.Item(NortaNix.SU.Fields.StateReportYearKey.ToString)), _
                    New SqlClient.SqlParameter("@Reference", "-" & StateReportType & "-"), _
                    New SqlClient.SqlParameter("@Balance", Balance Or Beginning), _
                    New SqlClient.SqlParameter("@Revenue", Revenue), _
                    New SqlClient.SqlParameter("@Expense", Expenditure), _
                    New SqlClient.SqlParameter("@Selected", 0), _
                    New SqlClient.SqlParameter("@COOP", Coop)}
                ' Table 0 holds the accounts for this report name. Rows whose Reference is still
                ' null are the ones the branches below try to match.
                Dim ds1 As DataSet = GetDataSet(NortaNix.SU.Procedures.Process.GLStateReportChartOfAccountsFetch.ToString, sqlParameters, CommandType.StoredProcedure)

                If Balance Then
                    'Balance accounts begin with asset accounts in GL and end with equity accounts
                    dvChartOfAccounts.RowFilter = NortaNix.SU.Fields.StateReportType.ToString & " Like '%-B-%' And " & _
                            SU.Fields.Coop.ToString & " = " & Coop.ToString
                    ' The BalanceSheet references are three digits. A reference such as "110"
                    ' becomes the range 110–119 with Zeros = 1.
                    Dim dtReference As DataTable = SouthDakotaArReferenceTable(suSpread1, _
                        "BalanceSheet", 3, Coop, dvChartOfAccounts)
                    Dim dvReference As DataView = New DataView(dtReference)

                    'process accounts with 0 zeros first, then 1, then 2 zeros, so the more specific reference is retained
                    Dim iZeros As Integer
                    ' Each pass rebuilds the view on the rows whose Reference is still null, so an
                    ' account matched in an earlier pass is not overwritten. For example, account
                    ' 112 takes "112" at Zeros 0 if that reference exists, otherwise "110" at
                    ' Zeros 1, otherwise "100" at Zeros 2.
                    For iZeros = 0 To 2
                        Dim dv As New DataView(ds1.Tables(0), NortaNix.SU.Fields.Reference.ToString & " is null", "", DataViewRowState.CurrentRows)
                        For Each r As DataRowView In dv
                            ' From and To are string columns, so the range test compares account
                            ' numbers as text.
                            dvReference.RowFilter = "From<='" & r.Item("AccountNumber").ToString & _
                                                     "' and To>='" & r.Item("AccountNumber").ToString & _
                                                     "' And Zeros = " & iZeros.ToString
                            ' Outside coop mode, the reference row must also be flagged for the
                            ' account's fund. The reference table must therefore have a Fund
                            ' column for every fund that appears in the accounts.
                            If Coop = False Then dvReference.RowFilter = dvReference.RowFilter & " And Fund" & r.Item("Fund").ToString & " = True "
                            If dvReference.Count > 0 Then
                                ' When several reference rows match at the same level, the first
                                ' one in the view wins.
                                r.Row.Item(NortaNix.SU.Fields.Reference.ToString) = dvReference.Item(0).Item("Reference")
                            End If
                        Next
                    Next

                ElseIf Beginning Then
                    'Accounts from 700 to 799 get the reference 700 when their fund is selected in the reference table (always for a coop).
                    'Accounts left without a reference are deleted.

                    dvChartOfAccounts.RowFilter = ""
                    ' The cleared filter means that in coop mode every chart-of-accounts fund
                    ' becomes a Fund column.
                    Dim dtReference As DataTable = SouthDakotaArReferenceTable(suSpread1, _
                       "BeginningFundBalance", 3, Coop, dvChartOfAccounts)

                    Dim dv As New DataView(ds1.Tables(0), _
                                           "AccountNumber >=700 and AccountNumber <=799", "", DataViewRowState.CurrentRows)

                    ' Only accounts in the 700–799 range can receive the reference "700" here.
                    For Each r As DataRowView In dv
                        ' The fund flag is read from the reference rows whose range covers the account.
                        ' For a coop the test short-circuits and the table is not consulted.
                        If Coop OrElse BeginningFundSelected(dtReference, r.Item("AccountNumber").ToString, "Fund" & r.Item("Fund").ToString) Then
                            r.Row(NortaNix.SU.Fields.Reference.ToString) = "700"
                        End If
                    Next

                    ' Replacing the range filter makes the view show every account with a null
                    ' Reference, not only those in 700–799. Any account outside that range is
                    ' therefore deleted as well.
                    dv.RowFilter = NortaNix.SU.Fields.Reference.ToString & " is null"
                    ' Deleting a row drops it from the CurrentRows view, so the count falls each
                    ' time and the loop ends.
                    Do While dv.Count > 0
                        dv(0).Row.Delete()
                    Loop

                ElseIf Revenue Then
                    'Revenue accounts are accounts (4.X.X) where the revenue object (third dimension) begins with 1,2,3,4,6.

                    dvChartOfAccounts.RowFilter = NortaNix.SU.Fields.StateReportType.ToString & " Like '%-R-%' And " & _
                            SU.Fields.Coop.ToString & " = " & Coop.ToString

                    'Process Reference Table
                    Dim dtReference As DataTable = SouthDakotaArReferenceTable(suSpread1, _
                          "Revenue", 4, Coop, dvChartOfAccounts)
                    ' Revenue references are four digits and are matched against RevenueNumber.
                    ' For example, "1100" has Zeros = 2 and covers 1100–1199.
                    Dim dvReference As DataView = New DataView(dtReference)

                    'process accounts with 0 zeros first, then 1, 2 and 3 zeros, so the most specific reference takes precedence
                    Dim iZeros As Integer
                    ' The passes run from 0 to 3 zeros because RefLen is 4; the rule that earlier
                    ' matches are kept is the same as in the balance branch.
                    For iZeros = 0 To 3
                        Dim dv As New DataView(ds1.Tables(0), NortaNix.SU.Fields.Reference.ToString & " is null", "", DataViewRowState.CurrentRows)
                        For Each r As DataRowView In dv
                            dvReference.RowFilter = "From<='" & r.Item("RevenueNumber").ToString & _
                                                     "' and To>='" & r.Item("RevenueNumber").ToString & _
                                                     "' And Zeros = " & iZeros.ToString
                            If Coop = False Then dvReference.RowFilter = dvReference.RowFilter & " And Fund" & r.Item("Fund").ToString & " = True "
                            If dvReference.Count > 0 Then
                                r.Row.Item(NortaNix.SU.Fields.Reference.ToString) = dvReference.Item(0).Item("Reference")
                            End If
                        Next
                    Next

                    ' Both reference objects are rebuilt for each report name, so they are
                    ' disposed before the next iteration.
                    dvReference.Dispose()
                    dtReference.Dispose()

                ElseIf Expenditure Then
                    'Expenditure accounts are accounts (5.X.X) matched on the expenditure function reference,
                    'then on the expenditure object reference.
                    dvChartOfAccounts.RowFilter = NortaNix.SU.Fields.StateReportType.ToString & " Like '%-E-%' And " & _
                                SU.Fields.Coop.ToString & " = " & Coop.ToString

                    ' Function references are four digits and are compared with FunctionNumber.
                    ' Object references are three digits and are compared with ObjectNumber.
                    Dim dtReferenceFunction As DataTable = SouthDakotaArReferenceTable(suSpread1, _
                           "ExpenditureFunction", 4, Coop, dvChartOfAccounts)
                    Dim dvReferenceFunction As DataView = New DataView(dtReferenceFunction)

                    Dim dtReferenceObject As DataTable = SouthDakotaArReferenceTable(suSpread1, _
                          "ExpenditureObject", 3, Coop, dvChartOfAccounts)
                    Dim dvReferenceObject As DataView = New DataView(dtReferenceObject)

                    'process accounts with 0 zeros first, then 1, 2 and 3 zeros, so the most specific reference takes precedence
                    Dim iZeros As Integer
                    ' The outer passes widen only the function match. An account gets a reference
                    ' only when an object reference also matches at some level from 0 to 2.
                    For iZeros = 0 To 3
                        Dim dv As New DataView(ds1.Tables(0), NortaNix.SU.Fields.Reference.ToString & " is null", "", DataViewRowState.CurrentRows)
                        For Each r As DataRowView In dv
                            dvReferenceFunction.RowFilter = "From<='" & r.Item("FunctionNumber").ToString & _
                                "' and To>='" & r.Item("FunctionNumber").ToString & _
                                "' And Zeros = " & iZeros.ToString
                            If Coop = False Then dvReferenceFunction.RowFilter = dvReferenceFunction.RowFilter & " And Fund" & r.Item("Fund").ToString & " = True "
                            If dvReferenceFunction.Count > 0 Then
                                Dim iZerosObject As Integer
                                ' Object levels are tried from most to least specific, and the
                                ' first hit stops the search. If no object level matches, the
                                ' account stays unreferenced and is retried on the next function
                                ' pass with a coarser range.
                                For iZerosObject = 0 To 2
                                    dvReferenceObject.RowFilter = "From<='" & r.Item("ObjectNumber").ToString & _
                                        "' and To>='" & r.Item("ObjectNumber").ToString & _
                                        "' And Zeros = " & iZerosObject.ToString
                                    If Coop = False Then dvReferenceObject.RowFilter = dvReferenceObject.RowFilter & " And Fund" & r.Item("Fund").ToString & " = True "
                                    If dvReferenceObject.Count > 0 Then
                                        ' The function reference goes into Reference, and the
                                        ' object reference goes into the expenditure sub-object
                                        ' code field.
                                        r.Row.Item(NortaNix.SU.Fields.Reference.ToString) = dvReferenceFunction.Item(0).Item("Reference")
                                        r.Row.Item(NortaNix.SU.Fields.GeneralLedgerExpenditureSubObjectCode.ToString) = dvReferenceObject.Item(0).Item("Reference")
                                        Exit For    'exit for iZerosObject
                                    End If
                                Next
                            End If
                        Next
                    Next

                    dvReferenceFunction.Dispose()
                    dtReferenceFunction.Dispose()
                    dvReferenceObject.Dispose()
                    dtReferenceObject.Dispose()
                End If
                'Save tblStateReportsChartOfAccounts(ds1)
                GLStateReportsChartOfAccountsSave(ds1)
            Next

            'Update tblStateReportsChartOfAccounts for the report year.
            sqlParameters = {
                New SqlClient.SqlParameter("@FiscalYearEnd", FiscalYearEnd), _
                New SqlClient.SqlParameter("@StateReportKey", StateReportKey), _
                New SqlClient.SqlParameter("@StateReportYearKey", YearValueDataRow.Item(NortaNix.SU.Fields.StateReportYearKey.ToString)), _
                New SqlClient.SqlParameter("@BalSubAcct", BalSubAcct), _
                New SqlClient.SqlParameter("@RevOpUnit", RevOpUnit), _
                New SqlClient.SqlParameter("@ExpFac", ExpFac), _
                New SqlClient.SqlParameter("@ExpOpUnit", ExpOpUnit), _
                New SqlClient.SqlParameter("@ExpSubObj", ExpSubObj), _
                New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
            ' The option flags passed here (balance sub-account, operating units, facility and
            ' sub-object) are applied only in this final step, after every report name has been
            ' saved.
            ExecuteStoredProcedure(NortaNix.SU.Procedures.Process.GLStateReportChartOfAccountsUpdate.ToString, _
                                   sqlParameters)

            If tran IsNot Nothing Then tran.Commit()
        Catch ex As Exception
            ' Any failure from the reference sheets, the filters or the procedures is turned into
            ' the returned result instead of being raised to the caller.
            SDARUpdated = SystemExceptionMessage(ex)
            If tran IsNot Nothing Then tran.Rollback()
        Finally
            If SqlConn IsNot Nothing AndAlso SqlConn.State <> ConnectionState.Closed Then SqlConn.Close()
            SqlConn.Dispose()
        End Try
        Return SDARUpdated
    End Function

    ''' <summary>
    ''' Returns True when any reference row whose From–To range contains the account also has the
    ''' fund's flag set. String.Compare performs a culture-sensitive text comparison here, not a
    ''' numeric one.
    ''' </summary>
    Private Function BeginningFundSelected(dtReference As DataTable, AccountNumber As String, FundColumn As String) As Boolean
        For Each refRow As DataRow In dtReference.Rows
            If String.Compare(refRow.Item("From").ToString, AccountNumber) <= 0 AndAlso _
               String.Compare(refRow.Item("To").ToString, AccountNumber) >= 0 AndAlso _
               EvderelMisc.BooleanValue(refRow, FundColumn) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Builds a table from the named sheet with one row per numeric reference in column 0. Each row
    ''' holds the reference, its trailing-zero count, the From–To range that count implies, and one
    ''' Boolean Fund column per fund.
    ''' </summary>
    Private Function SouthDakotaArReferenceTable(suSpread1 As SasControls.SuSpread, SheetName As String, RefLen As Integer, _
                                                       COOP As Boolean, dvARFunds As DataView) As DataTable
        Dim dtArReference As DataTable = New DataTable(SheetName)
        dtArReference.Columns.Add("Reference", GetType(String))
        dtArReference.Columns.Add("Zeros", GetType(Integer))
        dtArReference.Columns.Add("From", GetType(String))
        dtArReference.Columns.Add("To", GetType(String))
        Try
            'Column names for Coop should be in row 0xxx where x are numbers.
            'Column names for non coop should be on row 0 And begin With XX where XX are uppercase letters.
            Dim sv As SheetView = suSpread1.Sheets(SheetName)
            ' A value of 0 means no fund column has been located yet, because column 0 holds the
            ' references.
            Dim ColFirstFund As Integer = 0
            Dim ColLastFund As Integer = 0
            Dim ColSearch As String = NortaNix.SU.Fields.Fund.ToString

            If COOP Then
                ' In coop mode, the fund columns come from the two-character Fund values in the
                ' chart-of-accounts view, not from the sheet headers.
                dvARFunds.Sort = NortaNix.SU.Fields.Fund.ToString
                For Each dvRow As DataRowView In dvARFunds
                    Dim Fund As String = EvderelStrings.StringValue(dvRow.Row, ColSearch)
                    If Fund.Length = 2 Then
                        dtArReference.Columns.Add("Fund" & Fund, GetType(Boolean))
                    End If
                Next

                ' The coop selection flag is read from the first column after column 0 whose row-0
                ' header starts with "Coop".
                For col As Integer = 1 To sv.GetLastNonEmptyColumn(NonEmptyItemFlag.Data)
                    If sv.Cells(0, col).Text.ToLower.StartsWith("Coop", StringComparison.CurrentCultureIgnoreCase) Then
                        ColFirstFund = col
                        ColLastFund = col
                        Exit For
                    End If
                Next

            Else
                ' In non-coop mode, each row-0 header that is exactly two characters long is
                ' treated as a fund. The first and last such columns bound the later scan.
                For col As Integer = 1 To sv.GetLastNonEmptyColumn(NonEmptyItemFlag.Data)
                    Dim Fund As String = sv.Cells(0, col).Text
                    If Fund.Length = 2 Then
                        If ColFirstFund = 0 Then ColFirstFund = col
                        ColLastFund = col
                        dtArReference.Columns.Add("Fund" & Fund, GetType(Boolean))
                    End If
                Next
            End If

            For row As Integer = 1 To sv.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                Dim Reference As String = sv.Cells(row, 0).Text.Trim
                ' A row is kept only if column 0 has at least RefLen characters and its first
                ' RefLen characters are numeric. Longer text is cut down to that prefix.
                If Reference.Length >= RefLen AndAlso EvderelNumbers.IsNumeric(Reference.Substring(0, RefLen)) Then
                    Dim dataRow As DataRow = dtArReference.NewRow
                    Reference = Reference.Substring(0, RefLen)
                    Reference = Reference.Substring(0, RefLen)
                    dataRow.Item("Reference") = Reference
                    dataRow.Item("From") = Reference
                    dataRow.Item("To") = Reference
                    dataRow.Item("Zeros") = 0
                    ' The count tests the longest zero suffix first, and it never reaches RefLen
                    ' zeros. For example, with RefLen 4, "4100" fails the "000" test, passes the
                    ' "00" test, and gets Zeros 2 with To "4199". A plain "4125" keeps Zeros 0 and
                    ' has To equal to From.
                    For iZeros As Integer = RefLen - 1 To 1 Step -1
                        If Reference.EndsWith("".PadRight(iZeros, "0"c)) Then
                            dataRow.Item("Zeros") = iZeros
                            dataRow.Item("To") = Reference.Substring(0, RefLen - iZeros) & "".PadRight(iZeros, "9"c)
                            Exit For
                        End If
                    Next

                    Dim DataSelected As Boolean = False
                    If COOP Then
                        ' One coop flag per sheet row is copied into every two-character fund
                        ' column.
                        DataSelected = EvderelMisc.ToBoolean(sv.Cells(row, ColFirstFund).Value)
                        If DataSelected Then
                            For Each dvRow As DataRowView In dvARFunds
                                Dim Fund As String = EvderelStrings.StringValue(dvRow.Row, ColSearch)
                                If Fund.Length = 2 Then
                                    dataRow.Item("Fund" & Fund) = DataSelected
                                End If
                            Next
                        End If
                    Else
                        ' Columns between the first and last fund headers whose header is not two
                        ' characters long are skipped. The row counts as selected if any fund is
                        ' checked.
                        For col As Integer = ColFirstFund To ColLastFund
                            Dim Fund As String = sv.Cells(0, col).Text
                            If Fund.Length = 2 Then
                                Dim Selected As Boolean = EvderelMisc.ToBoolean(sv.Cells(row, col).Value)
                                dataRow.Item("Fund" & Fund) = Selected
                                DataSelected = DataSelected Or Selected
                            End If
                        Next
                    End If

                    ' Rows with no fund selected are left out, so an unselected reference can
                    ' never match.
                    If DataSelected Then dtArReference.Rows.Add(dataRow)
                End If
            Next
            ' AcceptChanges marks the added rows as Unchanged before the table is returned to the
            ' views in SDARGenerate.
            dtArReference.AcceptChanges()
            sv = Nothing

        Catch ex As Exception
            ' The exception is rethrown unchanged, so SDARGenerate's handler reports it.
            Throw

        End Try

        Return dtArReference
    End Function

#End Region
End Class
