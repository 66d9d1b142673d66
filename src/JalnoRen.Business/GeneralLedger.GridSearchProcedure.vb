' Picks the stored procedure name, and fills the SQL parameter array, that a grid lookup or full
' search on a general ledger account column should run. The column key, the grid's table name, the
' parent form's name and the batch row on the grid's form decide which limits go into the
' parameters: a maximum account type of 7, a minimum of 8 or 9, the current user key and the
' processing month. The add and edit button flags go back to the caller by reference. Keys not
' handled here, and any exception, fall through to the base class's version. Because of Option
' Compare Text, every string comparison and Select Case on keys below ignores case.
Option Compare Text

Imports EVDEREL
Imports NortaNix
Imports NortaNix.SU
Imports JalnoRen.SasControls
Imports JalnoRen.Business.BD
Imports JalnoRen.Business.AR
Imports JalnoRen.Business.PA
Imports JalnoRen.Business.SysAdmin
Imports System.Data.SqlClient
Imports JalnoRen.Business.BN
Imports SasBaseClasses
Imports System.Math
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.Business.CP
Imports JalnoRen.Data
Imports JalnoRen.Business.PM
Imports Infragistics.Win.UltraWinToolbars
Imports System.Data.Odbc
Imports JalnoRen.Interfaces

Partial Public Class GeneralLedger
    Inherits SasBusiness

#Region " Private Methods "

    ''' <summary>
    ''' The caller reads Parameters, AddButton and EditButton after the call, since each may be
    ''' replaced here. The account case always returns before the base call unless an exception is
    ''' raised. The ToAccountName/ToAccountCode case returns only for its two table names, and every
    ''' other key goes to the base class.
    ''' </summary>
    Friend Overrides Function SearchProcedure(ByRef suGrid1 As JalnoRen.SasControls.SuGrid, _
                                              ByRef suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell, _
                                              ByVal ColumnKey As String, _
                                              ByVal ParentColKey As String, _
                                              ByRef Parameters() As SqlClient.SqlParameter, _
                                              ByRef AddButton As Boolean, _
                                              ByRef EditButton As Boolean, _
                                              ByVal FullSearch As Boolean) As String
        ' Set by the branches that filter accounts by type, and switches the result to the ByType
        ' procedures.
        Dim AddParameters As Boolean
        Dim CurrentPeriod As Nullable(Of Date)

        Try
            ' On the FromAccount column the real key comes from the row itself: its text field
            ' name, or the Description when that name is blank or is AccountNumber. A row whose
            ' text field name is "ToAccount" is therefore handled as an account column below, with
            ' add and edit turned off.
            If ColumnKey = Fields.FromAccount.ToString And Not suGridCell Is Nothing Then
                ColumnKey = suGridCell.Row.Cells(dsImport.Fields.TextFieldName.ToString).Text
                If ColumnKey = "" Or ColumnKey = Fields.AccountNumber.ToString Then
                    ColumnKey = suGridCell.Row.Cells(Fields.Description.ToString).Text
                End If
                AddButton = False
                EditButton = False
            End If
            ' The rewritten ColumnKey is used both here and in the base call at the end.
            Select Case ColumnKey
                Case Fields.FromAccountNumber.ToString, _
                        Fields.ToAccount.ToString, _
                        Fields.Account.ToString()
                    CurrentPeriod = Nothing
                    If Not suGrid1.SasForm Is Nothing Then
                        If Not suGrid1.SasForm.BatchDataRow Is Nothing Then
                            ' The processing month comes from the batch row of the grid's form;
                            ' with no form or no batch row it stays empty.
                            CurrentPeriod = NullableDateValue(suGrid1.SasForm.BatchDataRow, Fields.CurrentProcessingMonth.ToString, True)
                        End If
                    End If
                    AddParameters = False
                    Select Case suGrid1.DataView.Table.TableName
                        Case Procedures.Select.Accounts.ToString, Procedures.Select.FundAccounts.ToString
                            EditButton = False
                            AddButton = False
                            ' With no cell there is no row to read a fund key from, so this branch
                            ' sets nothing and the code falls through to the generic account
                            ' procedures below.
                            If Not suGridCell Is Nothing Then
                                ReDim Parameters(1)
                                Parameters(0) = New SqlParameter("@FundKey", suGridCell.Row.Cells(Fields.FundKey.ToString).Value)
                                Parameters(1) = New SqlParameter("@ProcessingMonth", CurrentPeriod)
                                If FullSearch Then
                                    Return Procedures.Search.LoadGrid.ToString
                                Else
                                    Return Procedures.Search.LoadSubGrid.ToString
                                End If
                            End If
                        Case Tables.GenericTable.ToString
                            ' Here ValidationInformation holds the fund key. A value of zero or
                            ' less returns an empty name, which also skips the base call.
                            If IntegerValue(suGrid1.ValidationInformation) > 0 Then
                                ReDim Parameters(2)
                                Parameters(0) = New SqlParameter("@FundKey", IntegerValue(suGrid1.ValidationInformation))
                                Parameters(1) = New SqlParameter("@StructureTypeDescription", "Balance Sheet")
                                Parameters(2) = New SqlParameter("@AutomaticAccounts", True)
                            Else
                                Return ""
                            End If
                        Case Procedures.Search.FromAccounts.ToString, Procedures.Select.FromAccounts.ToString
                            ReDim Parameters(2)
                            ' From-account searches are limited to account types up to 7, while
                            ' the to-account branch below asks for types from 8 up.
                            Parameters(0) = New SqlParameter("@MaximumAccountType", "7")
                            Parameters(1) = New SqlParameter("@UserKey", SystemSettings.CurrentUserKey)
                            Parameters(2) = New SqlParameter("@ProcessingMonth", CurrentPeriod)
                            AddParameters = True
                        Case Procedures.Search.ToAccount.ToString, Procedures.Select.ToAccounts.ToString
                            ReDim Parameters(2)
                            Parameters(0) = New SqlParameter("@MinimumAccountType", "8")
                            Parameters(1) = New SqlParameter("@UserKey", SystemSettings.CurrentUserKey)
                            Parameters(2) = New SqlParameter("@ProcessingMonth", CurrentPeriod)
                            AddParameters = True
                        Case Procedures.Search.ToAccountAll.ToString, _
                                Procedures.Select.ToAccountsAll.ToString
                            ' Type limits are set only under the Account parent column. Otherwise
                            ' Parameters keeps whatever the caller passed in.
                            If ParentColKey = Fields.Account.ToString Then
                                ReDim Parameters(2)
                                Parameters(0) = New SqlParameter("@MaximumAccountType", "7")
                                Parameters(1) = New SqlParameter("@UserKey", SystemSettings.CurrentUserKey)
                                Parameters(2) = New SqlParameter("@ProcessingMonth", CurrentPeriod)
                            End If
                            AddParameters = True
                        Case Procedures.Search.FromAccountsInBatchCode.ToString
                            ' The parent form's name picks the limit: 9 and up on the allocation
                            ' table, 8 and up for accounting-journal batch codes, and only user
                            ' and month on any other form.
                            Select Case suGrid1.ParentForm.Name
                                Case Forms.AllocationTable.ToString
                                    ReDim Parameters(2)
                                    Parameters(0) = New SqlParameter("@MinimumAccountType", "9")
                                    Parameters(1) = New SqlParameter("@UserKey", SystemSettings.CurrentUserKey)
                                    Parameters(2) = New SqlParameter("@ProcessingMonth", CurrentPeriod)
                                Case Forms.BatchCode.ToString
                                    ' A batch code row that is not an accounting journal, or
                                    ' validation data that is not a DataRow, leaves Parameters as
                                    ' the caller passed it.
                                    If TypeOf suGrid1.ValidationInformation Is DataRow Then
                                        If StringValue(suGrid1.ValidationInformation, Fields.BatchType.ToString) = LookUpValues.BatchTypes.AccountingJournal.ToString Then
                                            ReDim Parameters(2)
                                            Parameters(0) = New SqlParameter("@MinimumAccountType", "8")
                                            Parameters(1) = New SqlParameter("@UserKey", SystemSettings.CurrentUserKey)
                                            Parameters(2) = New SqlParameter("@ProcessingMonth", CurrentPeriod)
                                        End If
                                    End If
                                Case Else
                                    ReDim Parameters(1)
                                    Parameters(0) = New SqlParameter("@UserKey", SystemSettings.CurrentUserKey)
                                    Parameters(1) = New SqlParameter("@ProcessingMonth", CurrentPeriod)
                            End Select
                            AddParameters = True
                    End Select

                    ' Only when no branch and no caller supplied parameters is the processing
                    ' month sent alone. If the month is empty as well, Parameters stays Nothing.
                    If Parameters Is Nothing And CurrentPeriod.HasValue Then
                        ReDim Parameters(0)
                        Parameters(0) = New SqlParameter("@ProcessingMonth", CurrentPeriod)
                    End If

                    ' For example, on the FromAccounts table a full search returns
                    ' AccountGridByType, and a plain lookup returns AccountLookupByType.
                    If AddParameters Then
                        If FullSearch Then
                            Return Procedures.Search.AccountGridByType.ToString
                        End If
                    End If
                    If AddParameters Then
                        Return Procedures.Search.AccountLookupByType.ToString
                    End If

                    ' Tables not matched above, or the Accounts table with no cell, use the
                    ' untyped account procedures.
                    If FullSearch Then
                        Return Procedures.Search.AccountGrid.ToString
                    Else
                        Return Procedures.Search.AccountLookup.ToString
                    End If

                Case Fields.ToAccountName.ToString, _
                        Fields.ToAccountCode.ToString

                    ' Any other table name leaves this Select Case without returning, so the base
                    ' class decides.
                    Select Case suGrid1.DataView.Table.TableName
                        Case Procedures.Search.ToAccountAll.ToString, _
                                Procedures.Select.ToAccountsAll.ToString
                            '2008.03.14, Changed lookup results
                            If suGrid1.DataView.Table.TableName = Procedures.Search.ToAccountAll.ToString Then
                                ' Only the search version of the all-to-accounts table offers add
                                ' and edit. The select version turns both off.
                                AddButton = True
                                EditButton = True
                            Else
                                AddButton = False
                                EditButton = False
                            End If
                            If FullSearch Then
                                'Grid with add & edit button
                                Return Procedures.Search.ToAccountTypes.ToString
                            Else
                                'lookup
                                Return Procedures.Search.ToAccountType.ToString
                            End If
                    End Select
            End Select

        Catch ex As Exception
            ' After the error is logged, the base call below still runs, with whatever parameters
            ' and flags were set before the failure.
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

        ' Reached for keys and tables not handled above, and after an exception, passing on the
        ' possibly rewritten column key and the by-reference values.
        Return MyBase.SearchProcedure(suGrid1, suGridCell, ColumnKey, ParentColKey, Parameters, AddButton, EditButton, FullSearch)
    End Function

#End Region

End Class
