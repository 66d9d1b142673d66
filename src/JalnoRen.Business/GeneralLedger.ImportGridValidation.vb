' Validates journal-entry and check-import grid cells, and supplies this ledger's search
' procedure, result-table names, validation columns, dropdown layout and row copying, with
' anything not handled here passed to the base business class. Check cells are looked up through a
' stored procedure, and the returned row fills the related cells, so ValidateCheckImport writes
' the hidden "…Actual" amount that its own ActualAmount branch later compares against. In the
' journal-entry forms, picking an account locks and fills the control number, and clearing both
' account codes unlocks it again. Option Compare Text makes the string Select Case and equality
' tests on column keys and names case-insensitive.
Option Compare Text

Imports JalnoRen.SasControls
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.Interfaces

Partial Public Class GeneralLedger
    Inherits SasBusiness
#Region "Validation"

    ''' <summary>
    ''' Returns True unless one of the checks marks a cell HideSave. Once the result is set to False
    ''' it is never set back to True, so any failing check decides the outcome even if later checks
    ''' pass.
    ''' </summary>
    Private Function ValidateCheckImport( _
    ByVal suGrid1 As suGrid, _
    ByVal suGridCell As UltraGridCell) As Boolean

        Try
            ValidateCheckImport = True
            Select Case suGridCell.Column.Key
                Case NortaNix.SU.Fields.ActualAmount.ToString
                    ' The companion column (key plus "Actual") holds the amount the lookup below
                    ' returned for the check. For example, 100.00 against 100 gives Hide and True,
                    ' while 95.50 against 100 gives HideSave and False.
                    If EVDEREL.EVDERELNumbers.DecimalValue(suGridCell.Value) = _
                    EVDEREL.EVDERELNumbers.DecimalValue(suGridCell.Row.Cells( _
                    NortaNix.SU.Fields.ActualAmount.ToString & "Actual").Value) Then
                        suGrid1.ValidationChange( _
                        suGridCell.Row.Cells(NortaNix.SU.Fields.ActualAmount.ToString), _
                        "", ValidationCodes.Hide)
                    Else
                        suGrid1.ValidationChange( _
                        suGridCell.Row.Cells(NortaNix.SU.Fields.ActualAmount.ToString), _
                        "", ValidationCodes.HideSave)
                        ValidateCheckImport = False
                    End If
                Case NortaNix.SU.Fields.CheckNumber.ToString, _
                NortaNix.SU.Fields.CheckDate.ToString
                    ' SearchRow stays Nothing when the edited cell is DBNull, so an emptied check
                    ' number or date fails validation without a database call.
                    Dim SearchRow As DataRow = Nothing
                    If suGridCell.Value IsNot DBNull.Value Then

                        ' The lookup uses the row's check type and checking account plus the value
                        ' just edited. All three must already be present in the row for the lookup
                        ' to find anything.
                        Dim SqlParameters() As SqlClient.SqlParameter = { _
                        New SqlParameter( _
                        "@CheckTypeLkUpKey", suGridCell.Row.Cells( _
                        NortaNix.SU.Fields.CheckTypeLookup.ToString).Value), _
                        New SqlParameter("@CheckingAccountKey", _
                        suGridCell.Row.Cells( _
                        NortaNix.SU.Fields.CheckingAccountKey.ToString).Value), _
                        New SqlParameter("@CheckNumber", suGridCell.Value)}

                        SearchRow = GetDataRow(NortaNix.SU.Procedures.Select.ValidateCheck.ToString, _
                         SqlParameters)

                    End If

                    ' When no row comes back, or the cell was null, the edited cell is flagged
                    ' HideSave and validation fails.
                    If SearchRow Is Nothing Then
                        suGrid1.ValidationChange(suGridCell, "", ValidationCodes.HideSave)
                        ValidateCheckImport = False
                    Else
                        suGrid1.ValidationChange(suGridCell, "", ValidationCodes.Hide)

                        suGridCell.Row.Cells(NortaNix.SU.Fields.ControlAmount.ToString).Value = _
                        SearchRow(NortaNix.SU.Fields.ControlAmount.ToString)

                        suGridCell.Row.Cells(NortaNix.SU.Fields.CheckAmount.ToString).Value = _
                        SearchRow(NortaNix.SU.Fields.CheckAmount.ToString)

                        ' This also overwrites the CheckDate cell with the stored date, including
                        ' when CheckDate was the cell being edited.
                        suGridCell.Row.Cells(NortaNix.SU.Fields.CheckDate.ToString).Value = _
                        SearchRow(NortaNix.SU.Fields.CheckDate.ToString)

                        suGridCell.Row.Cells(NortaNix.SU.Fields.CashControlKey.ToString).Value = _
                        SearchRow(NortaNix.SU.Fields.CashControlKey.ToString)

                        suGridCell.Row.Cells(NortaNix.SU.Fields.JournalEntryFK.ToString).Value = _
                        SearchRow(NortaNix.SU.Fields.JournalEntryFK.ToString)

                        suGridCell.Row.Cells(NortaNix.SU.Fields.AccountOptionLookup.ToString).Value = _
                        SearchRow(NortaNix.SU.Fields.AccountOptionLookup.ToString)

                        suGridCell.Row.Cells(NortaNix.SU.Fields.CashEntryFK.ToString).Value = _
                        SearchRow(NortaNix.SU.Fields.CashEntryFK.ToString)

                        suGridCell.Row.Cells(NortaNix.SU.Fields.AccountsPayableFK.ToString).Value = _
                        SearchRow(NortaNix.SU.Fields.AccountsPayableFK.ToString)

                        suGridCell.Row.Cells(NortaNix.SU.Fields.AccountsPayablePaymentFK.ToString).Value = _
                        SearchRow(NortaNix.SU.Fields.AccountsPayablePaymentFK.ToString)

                        suGridCell.Row.Cells(NortaNix.SU.Fields.CheckWireDefault.ToString).Value = _
                        SearchRow(NortaNix.SU.Fields.CheckWireDefault.ToString)


                        suGridCell.Row.Cells(NortaNix.SU.Fields.UserCheckKey.ToString).Value = _
                        SearchRow(NortaNix.SU.Fields.UserCheckKey.ToString)

                        ' The stored amount is kept in the hidden "Actual" column so that a later
                        ' edit of ActualAmount can be compared against it by the first Case above.
                        suGridCell.Row.Cells(NortaNix.SU.Fields.ActualAmount.ToString & "Actual").Value = _
                        SearchRow(NortaNix.SU.Fields.ActualAmount.ToString)

                        ' An empty ActualAmount simply takes the stored amount. A user-entered
                        ' amount that differs from it, compared as decimals, is flagged HideSave
                        ' and fails validation.
                        If suGridCell.Row.Cells(NortaNix.SU.Fields.ActualAmount.ToString).Value Is DBNull.Value Then
                            suGridCell.Row.Cells(NortaNix.SU.Fields.ActualAmount.ToString).Value = _
                            SearchRow(NortaNix.SU.Fields.ActualAmount.ToString)
                            suGrid1.ValidationChange(suGridCell.Row.Cells(NortaNix.SU.Fields.ActualAmount.ToString), _
                            "", ValidationCodes.Hide)
                        ElseIf EVDEREL.EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(NortaNix.SU.Fields.ActualAmount.ToString).Value) <> _
                        EVDEREL.EVDERELNumbers.DecimalValue(SearchRow(NortaNix.SU.Fields.ActualAmount.ToString)) Then
                            suGrid1.ValidationChange(suGridCell.Row.Cells(NortaNix.SU.Fields.ActualAmount.ToString), _
                            "", ValidationCodes.HideSave)
                            ValidateCheckImport = False
                        End If
                        ' The expected check key comes from the grid's ValidationInformation
                        ' rather than from the row. It is compared with the UserCheckKey the
                        ' lookup returned.
                        Dim ControlCheckLkUpKey As Integer = _
                        EVDEREL.EVDERELNumbers.IntegerValue( _
                        suGrid1.ValidationInformation, _
                        NortaNix.SU.Fields.CashControlCheckLkUp.ToString)

                        ' A null stored key is filled with the expected key and accepted. For
                        ' example, with an expected key of 5, a stored 7 is flagged HideSave and
                        ' fails, while a stored 5 is accepted.
                        If SearchRow(NortaNix.SU.Fields.UserCheckKey.ToString) Is DBNull.Value Then
                            suGrid1.ValidationChange(suGridCell.Row.Cells(NortaNix.SU.Fields.CheckWireDefault.ToString), _
                            "", ValidationCodes.Hide)
                            suGridCell.Row.Cells(NortaNix.SU.Fields.UserCheckKey.ToString).Value = ControlCheckLkUpKey
                        ElseIf CInt(SearchRow(NortaNix.SU.Fields.UserCheckKey.ToString)) <> ControlCheckLkUpKey Then
                            suGrid1.ValidationChange(suGridCell.Row.Cells(NortaNix.SU.Fields.CheckWireDefault.ToString), _
                           "", ValidationCodes.HideSave)
                            ValidateCheckImport = False
                        Else
                            suGrid1.ValidationChange(suGridCell.Row.Cells(NortaNix.SU.Fields.CheckWireDefault.ToString), _
                            "", ValidationCodes.Hide)
                        End If
                    End If
                ' Every other column goes through the base class's ValidateControl.
                Case Else
                    ValidateCheckImport = MyBase.ValidateControl(suGrid1, suGridCell)
            End Select

        Catch ex As Exception
            ' Any exception is logged and treated as a failed validation.
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            ValidateCheckImport = False
        End Try
    End Function

    ''' <summary>
    ''' Applies only to the JournalEntry and JournalEntryImport forms; every other owner and column
    ''' falls through to True. If an exception is logged, no Return runs, so the function yields
    ''' False.
    ''' </summary>
    Friend Overrides Function ValidateAdditional( _
    ByVal suGrid1 As JalnoRen.SasControls.suGrid, _
    ByVal suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell) As Boolean

        Try
            Select Case suGrid1.OwnerName
                Case NortaNix.SU.Forms.JournalEntry.ToString, _
                NortaNix.SU.Forms.JournalEntryImport.ToString
                    Select Case suGridCell.Column.Key
                        Case NortaNix.SU.Fields.ControlNumber.ToString
                            ' A NoEdit control number was locked and filled by the account branch
                            ' below, so it is not re-validated or used to re-filter.
                            If suGridCell.Activation = Activation.NoEdit Then
                                Return True
                            End If
                            If suGridCell.Value Is Nothing OrElse suGridCell.Value Is DBNull.Value Then

                                Return True
                            End If
                            ' The chosen control number's dropdown row restricts both account-code
                            ' dropdowns. Each one then offers only accounts whose
                            ' COAActiveInactive equals that row's AccountOptionLookup.
                            Dim DropDownRow As DataRow = suGrid1.DropDownRow(suGridCell)
                            Dim suGridDropDown As SasControls.suGridDropDown

                            suGridDropDown = suGrid1.ColumnDropDownCollection( _
                            NortaNix.SU.Fields.AccountCode.ToString)
                            If Not suGridDropDown Is Nothing Then
                                suGridDropDown.ColumnFilterAdd( _
                                NortaNix.SU.Fields.COAActiveInactive.ToString, 0, _
                                FilterComparisionOperator.Equals, _
                                DropDownRow(NortaNix.SU.Fields.AccountOptionLookup.ToString), True)
                            End If
                            suGridDropDown = suGrid1.ColumnDropDownCollection( _
                            NortaNix.SU.Fields.AccountCode1.ToString)
                            If Not suGridDropDown Is Nothing Then
                                suGridDropDown.ColumnFilterAdd( _
                                NortaNix.SU.Fields.COAActiveInactive.ToString, 0, _
                                FilterComparisionOperator.Equals, _
                                DropDownRow(NortaNix.SU.Fields.AccountOptionLookup.ToString), True)
                            End If
                        ' AccountCode and AccountCode1 are a pair. Each branch looks at its own
                        ' description field and at the other account cell.
                        Case NortaNix.SU.Fields.AccountCode.ToString, _
                        NortaNix.SU.Fields.AccountCode1.ToString
                            Dim AccountFieldLookup As NortaNix.SU.Fields
                            Dim AccountField As NortaNix.SU.Fields
                            If suGridCell.Column.Key = NortaNix.SU.Fields.AccountCode.ToString Then
                                AccountFieldLookup = NortaNix.SU.Fields.AccountDescription
                                AccountField = NortaNix.SU.Fields.AccountCode1
                            Else
                                AccountFieldLookup = NortaNix.SU.Fields.AccountDescription1
                                AccountField = NortaNix.SU.Fields.AccountCode
                            End If
                            ' Clearing an account unlocks ControlNumber only when the paired
                            ' account is also empty. If either account still holds a value, the
                            ' control number stays locked to it.
                            If suGridCell.Value Is Nothing OrElse _
                            suGridCell.Value Is DBNull.Value Then
                                If suGridCell.Row.Cells(AccountField.ToString).Value Is Nothing OrElse _
                                suGridCell.Row.Cells(AccountField.ToString).Value Is DBNull.Value Then
                                    suGridCell.Row.Cells( _
                                    NortaNix.SU.Fields.ControlNumber.ToString).Activation = _
                                    Activation.AllowEdit
                                End If
                            Else
                                Dim DropDownRow As DataRow = suGrid1.DropDownRow(suGridCell)
                                ' An account whose PostingStatus is false is refused with a
                                ' "<column> is not posted" message. The ControlNumber cell is left
                                ' as it was.
                                If Not CBool(DropDownRow(NortaNix.SU.Fields.PostingStatus.ToString)) Then
                                    suGrid1.ValidationChange(suGridCell, suGridCell.Column.Key & " is not posted", _
                                     ValidationCodes.HideSave)
                                    Return False
                                Else
                                    ' A valid account fixes the control number. The cell is locked
                                    ' and filled from the account's control account, and the
                                    ' control account name is shown as information on it.
                                    suGridCell.Row.Cells(NortaNix.SU.Fields.ControlNumber.ToString).Activation = _
                                    Activation.NoEdit
                                    suGridCell.Row.Cells(NortaNix.SU.Fields.ControlNumber.ToString).Value = _
                                    DropDownRow(NortaNix.SU.Fields.ControlAccountControlNumber.ToString)
                                    suGrid1.ValidationChange( _
                                    suGridCell.Row.Cells(NortaNix.SU.Fields.ControlNumber.ToString), _
                                    DropDownRow(NortaNix.SU.Fields.ControlAccountName.ToString).ToString, _
                                    ValidationCodes.Goodinformation)
                                    suGrid1.ValidationChange(suGridCell, DropDownRow(AccountFieldLookup.ToString).ToString, _
                                    ValidationCodes.Hide)
                                    ' The paired account's dropdown is filtered to this account's
                                    ' COAActiveInactive value. The paired cell's current value is
                                    ' then checked against the same filter.
                                    Dim suGridDropDown As SasControls.suGridDropDown = _
                                    suGrid1.ColumnDropDownCollection(AccountField.ToString)
                                    If Not suGridDropDown Is Nothing Then
                                        suGridDropDown.ColumnFilterAdd( _
                                        NortaNix.SU.Fields.COAActiveInactive.ToString, 0, _
                                        FilterComparisionOperator.Equals, _
                                        DropDownRow(NortaNix.SU.Fields.COAActiveInactive.ToString), True)
                                        Dim DropDownRow1 As DataRow = suGridDropDown.SelectedDataRow( _
                                        suGridCell.Row.Cells(AccountField.ToString).Value)
                                        If Not DropDownRow1 Is Nothing Then
                                            ' The two accounts must share a control account
                                            ' number, compared as integers. For example, 12 and 12
                                            ' clear the paired cell's flag, while 12 and 15 mark
                                            ' it "Vendor doesn't match". When no dropdown row is
                                            ' found for the paired value, its flag is left
                                            ' unchanged.
                                            If EVDEREL.EVDERELNumbers.IntegerValue(DropDownRow1, NortaNix.SU.Fields.ControlAccountControlNumber.ToString) = _
                                            EVDEREL.EVDERELNumbers.IntegerValue(DropDownRow, NortaNix.SU.Fields.ControlAccountControlNumber.ToString) Then
                                                suGrid1.ValidationChange(suGridCell.Row.Cells(AccountField.ToString), ValidationCodes.Hide)
                                            Else
                                                suGrid1.ValidationChange(suGridCell.Row.Cells(AccountField.ToString), _
                                                "Vendor doesn't match", ValidationCodes.HideSave)
                                            End If
                                        End If
                                    End If
                                    ' True is returned even when the paired cell was just flagged,
                                    ' because the failure is recorded on that other cell and not
                                    ' on the one being validated.
                                    Return True
                                End If
                            End If
                    End Select
            End Select
            Return True
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Function

    ''' <summary>
    ''' Names the grid column that holds validation results for a cell. A column named after the
    ''' cell's key plus "Validation" takes precedence over everything else.
    ''' </summary>
    Friend Overrides Function ValidationColumn( _
    ByVal suGrid1 As suGrid, _
    ByVal suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell) _
    As String()

        Try

            If suGrid1.ColumnExists(suGridCell.Column.Key & "Validation") Then
                Dim aString(0) As String
                aString(0) = suGridCell.Column.Key & "Validation"
                Return aString

            Else
                Select Case suGridCell.Column.Key
                    Case NortaNix.SU.Fields.PayOffSheetLookup.ToString, _
                    NortaNix.SU.Fields.ControlNumber.ToString
                        ' On the GeneralJournal form, PayOffSheetLookup and ControlNumber report
                        ' their results in the ControlAccount column.
                        If suGrid1.SasForm.Name = NortaNix.SU.Forms.GeneralJournal.ToString Then
                            Dim aString(0) As String
                            aString(0) = NortaNix.SU.Fields.ControlAccount.ToString
                            Return aString
                        End If
                End Select
            End If
        Catch ex As Exception
            ' After an exception is logged, execution continues to the base class's answer, so a
            ' column name is still returned.
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
        Return MyBase.ValidationColumn(suGrid1, suGridCell)
    End Function

#End Region
#Region "Grid"



    ''' <summary>
    ''' Only the GeneralLedgerCheckSearch dropdown is customised here, by hiding its document
    ''' number, document date and ID columns. When SearchDataView is Nothing, nothing is done and
    ''' the base class is not called either.
    ''' </summary>
    Friend Overrides Sub SetControlProperties(ByRef suGridDropDown1 As SasControls.suGridDropDown)

        Try
            If Not suGridDropDown1.SearchDataView Is Nothing Then
                Select Case suGridDropDown1.SearchDataView.Table.TableName

                    Case NortaNix.SU.Procedures.Search.GeneralLedgerCheckSearch.ToString
                        suGridDropDown1.ColumnHide(NortaNix.SU.Fields.DocumentNumber.ToString, True)
                        suGridDropDown1.ColumnHide(NortaNix.SU.Fields.DocumentDate.ToString, True)
                        suGridDropDown1.ColumnHide(NortaNix.SU.Fields.ID.ToString, True)
                    Case Else
                        MyBase.SetControlProperties(suGridDropDown1)
                End Select
            End If

        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub


    Protected Overrides Function MainSearchProcedure(ByVal SasBaseForm As Interfaces.ISasForms, _
    ByRef Parameters() As SqlParameter, _
    ByVal FullSearch As Boolean) As String
        Select Case SasBaseForm.Name
            Case NortaNix.SU.Forms.GLEBank.ToString
                If FullSearch Then
                    Parameters = New SqlClient.SqlParameter() { _
                    New SqlClient.SqlParameter("@ReceivedFromsOnly", 0)}
                    Return NortaNix.SU.Procedures.Search.SelectReceivedCheck.ToString
                Else
                    Return NortaNix.SU.Procedures.Search.GLEBankSearch.ToString
                End If
            Case Else
                Return MyBase.MainSearchProcedure(SasBaseForm, Parameters, FullSearch)

        End Select
    End Function


    ''' <summary>
    ''' Renames the result tables of known procedures by position so that later code can find them
    ''' by name. Most cases start at index 1 and leave table 0's name alone, while
    ''' EncumberanceBatchProcess, MonthlyProcess, TaxCode and BudgetProcess also rename table 0.
    ''' </summary>
    Friend Overrides Function NameDataTables( _
      ByVal ProcedureName As String, _
      ByVal ds As System.Data.DataSet) As System.Data.DataSet

        Try

            ' A result with fewer tables than a case expects throws once it indexes past the end.
            ' The exception is logged and the DataSet is returned with only the earlier tables
            ' renamed.
            Select Case ProcedureName
                Case NortaNix.SU.Procedures.Select.JournalEntryImportSelect.ToString
                    ds.Tables(1).TableName = NortaNix.SU.Tables.JournalEntryImport.ToString

                Case NortaNix.SU.Procedures.Select.TaxFromDateSelect.ToString
                    ds.Tables(1).TableName = NortaNix.SU.AdditionalSelectInfo.Year.ToString
                    ds.Tables(2).TableName = NortaNix.SU.AdditionalSelectInfo.Month.ToString
                    ds.Tables(3).TableName = NortaNix.SU.AdditionalSelectInfo.First.ToString
                Case NortaNix.SU.Procedures.Select.CheckSelect.ToString
                    ds.Tables(1).TableName = NortaNix.SU.Tables.CheckingAccount.ToString
                    ds.Tables(2).TableName = NortaNix.SU.Tables.CheckApplication.ToString
                Case NortaNix.SU.Procedures.Select.EncumberanceBatchProcessSelect.ToString

                    ds.Tables(0).TableName = NortaNix.SU.AdditionalSelectInfo.Year.ToString
                    ds.Tables(1).TableName = NortaNix.SU.AdditionalSelectInfo.Month.ToString
                    ds.Tables(2).TableName = NortaNix.SU.AdditionalSelectInfo.First.ToString
                Case NortaNix.SU.Procedures.Select.GeneralLedgerSetupSelect.ToString
                    ds.Tables(1).TableName = NortaNix.SU.Tables.GeneralLedgerSetup.ToString
                    ds.Tables(2).TableName = NortaNix.SU.Tables.JournalEntryImport.ToString
                    ds.Tables(3).TableName = NortaNix.SU.AdditionalSelectInfo.Current.ToString
                    ds.Tables(4).TableName = NortaNix.SU.Tables.Department.ToString
                    ds.Tables(5).TableName = NortaNix.SU.Tables.Division.ToString
                Case NortaNix.SU.Procedures.Select.ReconcileCashSelect.ToString
                    ds.Tables(1).TableName = NortaNix.SU.Tables.CheckingAccount.ToString
                    ds.Tables(2).TableName = NortaNix.SU.Tables.Bank.ToString
                Case NortaNix.SU.Procedures.Select.EncumberanceSelect.ToString
                    ds.Tables(1).TableName = NortaNix.SU.Tables.Encumberance.ToString
                    ds.Tables(2).TableName = NortaNix.SU.Tables.EncumberanceLines.ToString
                    ds.Tables(3).TableName = NortaNix.SU.AdditionalSelectInfo.Year.ToString
                    ds.Tables(4).TableName = NortaNix.SU.Tables.CheckingAccount.ToString
                Case NortaNix.SU.Procedures.Select.MonthlyProcessSelect.ToString
                    ds.Tables(0).TableName = NortaNix.SU.Tables.JournalEntry.ToString
                    ds.Tables(1).TableName = NortaNix.SU.Tables.Account.ToString
                    ' This table alone is named by a literal string rather than by an enum value.
                    ds.Tables(2).TableName = "Monthly"
                    ds.Tables(3).TableName = NortaNix.SU.Tables.MonthlyLine.ToString
                Case NortaNix.SU.Procedures.Select.MonthlyLinesSelect.ToString
                    ds.Tables(1).TableName = NortaNix.SU.Tables.MonthlyLines.ToString
                    ds.Tables(2).TableName = NortaNix.SU.Tables.MonthlyJournalEntry.ToString
                    ds.Tables(3).TableName = NortaNix.SU.Tables.UpdatedJournalEntry.ToString
                    ds.Tables(4).TableName = NortaNix.SU.Tables.ControlNumberDivisionSharing.ToString
                    ds.Tables(5).TableName = NortaNix.SU.Tables.Vendor.ToString
                    ds.Tables(6).TableName = NortaNix.SU.Tables.Company.ToString

                Case NortaNix.SU.Procedures.Select.TaxCodeSelect.ToString
                    ds.Tables(0).TableName = NortaNix.SU.Tables.TaxCode.ToString
                    ds.Tables(1).TableName = NortaNix.SU.Tables.TaxCodeVendorLoad.ToString
                    ds.Tables(2).TableName = NortaNix.SU.Tables.TaxCodeSeven.ToString
                    ds.Tables(3).TableName = NortaNix.SU.Tables.MonthlyLine.ToString
                Case NortaNix.SU.Procedures.Select.VendorSelect.ToString
                    ds.Tables(1).TableName = NortaNix.SU.Tables.TaxCode.ToString
                    ds.Tables(2).TableName = NortaNix.SU.Tables.TaxCodeSeven.ToString
                    ds.Tables(3).TableName = NortaNix.SU.Tables.CheckApplication.ToString
                Case NortaNix.SU.Procedures.Select.EncumberanceSearch.ToString
                    ds.Tables(1).TableName = NortaNix.SU.Tables.EncumberanceType.ToString
                    ds.Tables(2).TableName = NortaNix.SU.Tables.EncumberanceStatus.ToString
                    ds.Tables(3).TableName = NortaNix.SU.Tables.EncumberanceCategory.ToString
                    ds.Tables(4).TableName = NortaNix.SU.Tables.EncumberanceSource.ToString
                Case NortaNix.SU.Procedures.Select.BudgetSelect.ToString
                    ds.Tables(1).TableName = NortaNix.SU.Tables.Budget.ToString
                    ds.Tables(2).TableName = NortaNix.SU.Tables.BudgetType.ToString
                    ds.Tables(3).TableName = NortaNix.SU.Tables.BudgetPeriod.ToString
                Case NortaNix.SU.Procedures.Process.BudgetProcess.ToString
                    ds.Tables(0).TableName = NortaNix.SU.Tables.BudgetProcess.ToString
                    ds.Tables(1).TableName = NortaNix.SU.Tables.Period.ToString
                Case NortaNix.SU.Procedures.Select.BudgetPeriodSelect.ToString
                    ds.Tables(1).TableName = NortaNix.SU.Tables.Budget.ToString
                    ds.Tables(2).TableName = NortaNix.SU.Tables.Period.ToString
                Case Else
                    ' Unlisted procedures are named by the base class, and its returned DataSet
                    ' replaces the one passed in.
                    ds = MyBase.NameDataTables(ProcedureName, ds)

            End Select
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
        Return ds
    End Function

    ''' <summary>
    ''' For JournalEntryImport, each non-deleted row of TableToAdd whose Selected flag is true is
    ''' copied as a new row carrying only Year and Month, with Selected set to True.
    ''' PrimaryKeyColumn is used only by the base class.
    ''' </summary>
    Public Overrides Sub AddRows(ByRef MainDataTable As System.Data.DataTable, _
    ByRef TableToAdd As System.Data.DataTable, _
    ByVal PrimaryKeyColumn As String)
        Try

            Select Case MainDataTable.TableName
                Case NortaNix.SU.Tables.JournalEntryImport.ToString
                    Dim NewRow As DataRow

                    ' The Selected column is created on first use, so the flag can be set on the
                    ' new rows.
                    If MainDataTable.Columns.IndexOf(NortaNix.SU.Fields.Selected.ToString) < 0 Then
                        MainDataTable.Columns.Add(New DataColumn("Selected", GetType(Boolean)))
                    End If
                    For Each CurRow As DataRow In TableToAdd.Rows
                        ' The RowState test comes first because reading a field of a deleted row
                        ' throws. AndAlso skips that read for deleted rows.
                        If CurRow.RowState <> DataRowState.Deleted AndAlso _
                        CBool(CurRow(NortaNix.SU.Fields.Selected.ToString)) Then
                            NewRow = MainDataTable.NewRow

                            NewRow(NortaNix.SU.Fields.Year.ToString) = CurRow(NortaNix.SU.Fields.Year.ToString)
                            NewRow(NortaNix.SU.Fields.Month.ToString) = CurRow(NortaNix.SU.Fields.Month.ToString)
                            NewRow(NortaNix.SU.Fields.Selected.ToString) = True
                            MainDataTable.Rows.Add(NewRow)
                        End If
                    Next
                Case Else

                    ' Every other table is merged by the base class.
                    MyBase.AddRows(MainDataTable, TableToAdd, PrimaryKeyColumn)
            End Select

        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub
#End Region
End Class
