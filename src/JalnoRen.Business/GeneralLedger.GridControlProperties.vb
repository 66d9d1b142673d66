' Sets up the columns of a general-ledger grid before it is shown: which columns are hidden or
' relabelled, which are read-only, how rows are sorted, grouped or filtered, and which columns
' become dropdowns. The override first works out a table name from the grid's data source, then
' picks a branch by that name and by the hosting form's name. Search forms use a short switch, and
' every other form uses the long switch. Table names it does not recognise go to the base class's
' SetControlProperties. Option Compare Text makes every string match in the method
' case-insensitive, including the Select Case tests on table and form names. Any exception is
' logged unless the form is closing, and the grid is marked Initialized only when the whole run
' gets to its end.
Option Compare Text

Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.SasControls
Imports EVDEREL
Imports NortaNix

Partial Public Class GeneralLedger
    Inherits SasBusiness

    ''' <summary>
    ''' Sets specific control and column properties.
    ''' </summary>
    ''' <param name="suGrid1"></param>
    ''' <remarks></remarks>
    Friend Overrides Sub SetControlProperties(ByRef suGrid1 As SuGrid)
        ' Holds the name that every Select Case below matches on; it is resolved from up to three
        ' sources before any branching.
        Dim lstrTableName As String
        Dim lDTV As DataView
        Dim lDTV2 As DataView
        ' Used only in the ApprovePayments path, where it holds the visible position of
        ' ChartOfAccount_Name so the AddAll button can be placed just after it.
        Dim lintCount As Integer
        ' Holds the DataRow passed in through ValidationInformation; its FromDate and ToDate
        ' values bound the transaction date filter in the multi-project branch.
        Dim ldrEdit As DataRow
        ' Loop counter for the fiscal year branch, which builds dropdowns on the columns keyed "1"
        ' to "30".
        Dim lintCount2 As Integer
        ' Walks every column of band 0 in the ACT branch so read-only activation can be applied to
        ' all but two columns.
        Dim lUGC As UltraGridColumn
        ' Every failure below goes to the Catch, which logs it and returns, so a failure partway
        ' through leaves the grid partly configured and Initialized not set.
        Try
            With suGrid1
                ' A grid with no columns in its first band has nothing to configure; the method
                ' leaves before Initialized is set.
                If .DisplayLayout.Bands(0).Columns.Count = 0 Then Exit Sub
                ' When PreferencesSet is already true the method returns without changing the
                ' layout, and Initialized is also left as it was.
                If .PreferencesSet Then Exit Sub
                ' Runs before every table-specific call, so any setting it applies to a column can
                ' still be changed by the branch calls that follow.
                .ColumnFormat()
                ' Starting value only; it is replaced below when a DataView is bound, or when the
                ' name is the generic Select name and the source is a DataSet.
                lstrTableName = .DataTableName.ToString
                ' A bound DataView wins: its table's name replaces DataTableName, so the switches
                ' below key on the data actually behind the grid.
                If suGrid1.DataView IsNot Nothing Then
                    lstrTableName = suGrid1.DataView.Table.TableName
                ElseIf lstrTableName = SU.Tables.Select.ToString AndAlso suGrid1.DataSource IsNot Nothing AndAlso TypeOf suGrid1.DataSource Is DataSet Then
                    ' Used only when the name is still the generic Select name and the source is a
                    ' DataSet; the first table's name is taken, and a DataSet with no tables makes
                    ' Tables(0) throw into the Catch.
                    lstrTableName = DirectCast(suGrid1.DataSource, DataSet).Tables(0).TableName
                End If
                ' The literal "frmSearch" is matched case-insensitively under Option Compare Text.
                ' Search forms get this short switch, and every other form goes to the long switch
                ' in the Else branch.
                If suGrid1.ParentForm.Name = "frmSearch" Then
                    Select Case lstrTableName
                        ' Search layout for disbursements: the reference column becomes "Receipt
                        ' Number", the cash account gets a dropdown, three IDs and FundName are
                        ' hidden, and RecordID is shown right after Entry_Date.
                        Case SU.Procedures.Search.Disbursements.ToString
                            .ColumnHeader(SU.Fields.Reference_Number.ToString(), "Receipt Number")
                            ' Turns CashAccount_Number into a dropdown that lists Account_Number
                            ' values with ChartOfAccount_Name, shows CashAccount_Name, is labelled
                            ' "Cash Account Number", has width argument 20, and takes ID as its
                            ' final key argument.
                            .DropDownList(0, SU.Fields.CashAccount_Number.ToString(), SU.Fields.Account_Number.ToString(), SU.Fields.ChartOfAccount_Name.ToString(), SU.Fields.CashAccount_Name.ToString(), "Cash Account Number", EditTypes.None, 20, True, True, SU.Fields.ID.ToString())
                            .ColumnHide(SU.Fields.Payment_Number.ToString(), True)
                            .ColumnHide(SU.Fields.AccountTransferID.ToString(), True)
                            .ColumnHide(SU.Fields.Invoice_Number.ToString(), True)
                            .ColumnHeader(SU.Fields.Amount.ToString(), "Amount")
                            .ColumnHide(SU.Fields.FundName.ToString(), True)
                            ' Passing False to ColumnHide is the reverse of the hide calls around
                            ' it: RecordID is made visible here so it can be moved on the next
                            ' line.
                            .ColumnHide(SU.Fields.RecordID.ToString(), False)
                            ' Puts RecordID one place to the right of Entry_Date. For example, if
                            ' Entry_Date is at visible position 3, RecordID is set to 4. This
                            ' comes after the unhide so the column being moved is visible.
                            .ColumnVisiblePositionSet(SU.Fields.RecordID.ToString, .ColumnVisiblePositionGet(SU.Fields.Entry_Date.ToString) + 1)
                        ' Search layout for reference-number lookups: the header says "Reference
                        ' Number", Amount and FundName are hidden, and RecordID follows Entry_Date
                        ' as in the disbursement case.
                        Case SU.Procedures.Search.GetDisbursementRefNumber.ToString
                            .ColumnHeader(SU.Fields.Reference_Number.ToString(), "Reference Number")
                            .ColumnHide(SU.Fields.Amount.ToString(), True)
                            .ColumnHide(SU.Fields.FundName.ToString(), True)
                            .ColumnHide(SU.Fields.RecordID.ToString(), False)
                            .ColumnVisiblePositionSet(SU.Fields.RecordID.ToString, .ColumnVisiblePositionGet(SU.Fields.Entry_Date.ToString) + 1)
                        ' Search layout for budget validation: Amount is relabelled "Budget
                        ' Amount" and RecordID is placed after Amount rather than after
                        ' Entry_Date.
                        Case SU.Procedures.Search.DistributeBudgetValidate.ToString
                            .ColumnHeader(SU.Fields.Amount.ToString(), "Budget Amount")
                            .ColumnHide(SU.Fields.FundName.ToString(), True)
                            .ColumnHide(SU.Fields.AccountTransferID.ToString(), True)
                            .ColumnHide(SU.Fields.Invoice_Number.ToString(), True)
                            .ColumnHide(SU.Fields.Post_To_GL.ToString(), True)
                            .ColumnHide(SU.Fields.RecordID.ToString(), False)
                            .ColumnVisiblePositionSet(SU.Fields.RecordID.ToString, .ColumnVisiblePositionGet(SU.Fields.Amount.ToString) + 1)
                        Case Else
                            ' Any other table opened on the search form gets the base class
                            ' layout; the CashAccountID hide after this switch still applies to
                            ' it.
                            Call MyBase.SetControlProperties(suGrid1)
                    End Select
                    ' Runs after the inner switch for every table on the search form, including
                    ' those passed to the base class, so CashAccountID is hidden on all search
                    ' grids.
                    .ColumnHide(SU.Fields.CashAccountID.ToString(), True)
                Else
                    ' Non-search forms: one long switch on the resolved table name. The first
                    ' matching Case wins, and unmatched names fall through to the base class at
                    ' the end.
                    Select Case lstrTableName
                        ' Account transfer options: two dropdowns are always added, then the
                        ' hosting SasForm (not ParentForm) selects the extra setup. Forms not
                        ' listed keep only the two dropdowns.
                        Case dsAccountTransfers.TableNames.AccountTransferOptions.ToString
                            ' Uses the short DropDownList form: column key, display field, edit
                            ' type, width and a flag. FundID shows FundShortName, and NamesID
                            ' below shows DBA with NoEdit.
                            .DropDownList(0, SU.Fields.FundID.ToString(), SU.Fields.FundShortName.ToString(), EditTypes.None, 15, True)
                            .DropDownList(0, SU.Fields.NamesID.ToString(), SU.Fields.DBA.ToString(), EditTypes.NoEdit, 10, False)
                            Select Case .SasForm.Name
                                Case SU.Forms.AccountTransfer.ToString
                                    .ColumnHide(SU.Fields.AccountTransferNumber.ToString(), True)
                                    ' Gives Description the default text "Account Transfer" for
                                    ' this form. The other forms below set their own text or hide
                                    ' the column.
                                    .DefaultValue(SU.Fields.Description.ToString) = "Account Transfer"
                                Case SU.Forms.DisbursementsOpeningFundBalances.ToString
                                    .ColumnHide(SU.Fields.AccountTransferNumber.ToString(), True)
                                    .ColumnHide(SU.Fields.Description.ToString(), True)
                                    .ColumnHide(SU.Fields.Post_To_GL.ToString(), True)
                                    ' Narrows the FundID dropdown's search view to the row whose
                                    ' FundShortName is 'Balance Sheet'. This needs the FundID
                                    ' dropdown created two calls earlier, so the order of these
                                    ' steps matters.
                                    .ColumnDropDownCollection(SU.Fields.FundID.ToString).SearchDataView.RowFilter = SU.Fields.FundShortName.ToString() & " = 'Balance Sheet'"
                                Case SU.Forms.BudgetEntry.ToString
                                    ' The opposite filter to the opening-balance form: every fund
                                    ' except 'Balance Sheet' is offered for budget entry.
                                    .ColumnDropDownCollection(SU.Fields.FundID.ToString).SearchDataView.RowFilter = SU.Fields.FundShortName.ToString() & " <> 'Balance Sheet'"
                                    .DefaultValue(SU.Fields.Description.ToString) = "Budget Entry"
                                    .ColumnHide(SU.Fields.Post_To_GL.ToString(), True)
                                    ' Adds a column whose key is the field name plus "Validation";
                                    ' here AccountTransferNumber gives
                                    ' "AccountTransferNumberValidation".
                                    .ColumnAdd(SU.Fields.AccountTransferNumber.ToString() & "Validation", True)
                                ' GAAP pass 2 uses the same non-Balance-Sheet fund filter as
                                ' budget entry, but hides the transfer number and sets a
                                ' reversing-entry description.
                                Case SU.Forms.OpeningGAAPBalancePass2.ToString
                                    .ColumnDropDownCollection(SU.Fields.FundID.ToString).SearchDataView.RowFilter = SU.Fields.FundShortName.ToString() & " <> 'Balance Sheet'"
                                    .ColumnHide(SU.Fields.AccountTransferNumber.ToString(), True)
                                    .DefaultValue(SU.Fields.Description.ToString) = "Reversing GAAP Beginning Balance Entry"
                            End Select
                        ' For AP invoice splits the only change is hiding ItemID and LineAmount.
                        Case SU.Tables.APInvoiceSplit.ToString
                            .ColumnHide(SU.Fields.ItemID.ToString(), True)
                            .ColumnHide(SU.Fields.LineAmount.ToString, True)
                        ' Approved SagePay disbursements: the original account column is hidden, a
                        ' "New Chart of Account Number" dropdown is added, and four descriptive
                        ' columns are made ActivateOnly, which in UltraGrid lets a cell take focus
                        ' but not be edited.
                        Case SU.Procedures.Select.ApprovedDisbursementsSagePay.ToString
                            .ColumnHide("OriginalChartOfAccountNumberValidation", True)
                            .DropDownList(0, SU.Fields.Account_Number.ToString, SU.Fields.Account_Number.ToString, SU.Fields.ChartOfAccount_Name.ToString,
                                                SU.Fields.ChartOfAccount_Name.ToString, "New Chart of Account Number", EditTypes.None, 20, False, True, SU.Fields.ID.ToString)
                            .ColumnCellActivation("InvoiceNumber", Activation.ActivateOnly, 0)
                            .ColumnCellActivation("OriginalChartOfAccountNumber", Activation.ActivateOnly, 0)
                            .ColumnCellActivation("TransactionDescription", Activation.ActivateOnly, 0)
                            .ColumnCellActivation("InvoiceDetailAmount", Activation.ActivateOnly, 0)
                            ' This is the only branch that calls DropDownCollectionReset, and it
                            ' does so after its dropdown is defined.
                            suGrid1.DropDownCollectionReset()
                        ' Converted-distribution view: helper columns are hidden, the account
                        ' dropdown is added, five columns are read-only, and grouping is built on
                        ' the split account number.
                        Case SU.Procedures.Select.ApprovedDisbursementsSagePayDistConvOrig.ToString
                            .ColumnHide("SplitChartOfAccountNumber", True)
                            .ColumnHide("TableName", True)
                            .ColumnHide(SU.Fields.InvoiceNumber.ToString(), True)
                            .DropDownList(0, SU.Fields.Account_Number.ToString, SU.Fields.Account_Number.ToString, SU.Fields.ChartOfAccount_Name.ToString,
                                                SU.Fields.ChartOfAccount_Name.ToString, "New Chart of Account Number", EditTypes.None, 20, False, True, SU.Fields.ID.ToString)
                            .ColumnCellActivation("OriginalExpenseChartOfAccountNumber", Activation.ActivateOnly, 0)
                            .ColumnCellActivation("OriginalChartOfAccountNumber", Activation.ActivateOnly, 0)
                            .ColumnCellActivation("TransactionDescription", Activation.ActivateOnly, 0)
                            .ColumnCellActivation("ID", Activation.ActivateOnly, 0)
                            .ColumnCellActivation("Amount", Activation.ActivateOnly, 0)
                            ' Grouping is built only when band 0 has no summaries yet, so running
                            ' this again on the same grid does not add a second set of sorts and
                            ' summaries.
                            If .DisplayLayout.Bands(0).Summaries.Count = 0 Then
                                .GroupBySummariesInitialize()
                                ' The sort list is cleared before the two adds, so the split
                                ' account number sorts first and the original expense account
                                ' second. The last argument is True for the first add and False
                                ' for the second.
                                .DisplayLayout.Bands(0).SortedColumns.Clear()
                                .SortedColumnsAdd("SplitChartOfAccountNumber", 0, False, True)
                                .SortedColumnsAdd("OriginalExpenseChartOfAccountNumber", 0, False, False)
                                ' The BatchTransactionTotal summary is added after the sort
                                ' columns are in place.
                                .GroupBySummaryAdd(SU.Fields.BatchTransactionTotal.ToString)
                            End If
                        ' Auto-reversing entries: two IDs are hidden, and four columns are made
                        ' ActivateOnly whether or not they are visible.
                        Case SU.Procedures.Select.AutoReversingEntries.ToString
                            .ColumnHide(SU.Fields.OpenEndChartOfAccountID.ToString(), True)
                            .ColumnHide(SU.Fields.Account_Name_Short.ToString(), True)
                            ' OpenEndProjectID stays visible only when the grid's Tag text equals
                            ' "Fund", compared without regard to case. Any other Tag hides it.
                            If EVDERELStrings.ToString(.Tag) <> "Fund" Then .ColumnHide(SU.Fields.OpenEndProjectID.ToString(), True)
                            .ColumnCellActivation(SU.Fields.OpenEndProjectID.ToString(), Activation.ActivateOnly, 0)
                            .ColumnCellActivation(SU.Fields.ChartOfAccount_Name.ToString(), Activation.ActivateOnly, 0)
                            .ColumnCellActivation(SU.Fields.AccountTypeID.ToString(), Activation.ActivateOnly, 0)
                            .ColumnCellActivation(SU.Fields.OpenEndChartOfAccountID.ToString(), Activation.ActivateOnly, 0)
                        ' Widths scale with the grid's font. With Font.Size 8.25, LoginID gets 15
                        ' × 8.25 = 123.75 and LastName gets 14 × 8.25 = 115.5. The second argument
                        ' is 15 for LoginID and 0 for LastName.
                        Case SU.Procedures.Select.BoardNames.ToString
                            .ColumnLength(SU.Fields.LoginID.ToString, 15, 15 * .Font.Size)
                            .ColumnLength(SU.Fields.LastName.ToString, 0, 14 * .Font.Size)
                        ' Hides ProjectNumber and passes 3 to ColumnSort.
                        Case SU.Procedures.Select.BudgetDetailForRecord.ToString
                            .ColumnHide(SU.Fields.ProjectNumber.ToString(), True)
                            .ColumnSort(3)
                        ' Empty on purpose: a match here stops the switch, so this table gets no
                        ' changes and the base class layout in Case Else is not applied.
                        Case SU.Tables.BudgetDetailsReference.ToString
                        Case SU.Tables.BudgetReports.ToString
                            .ColumnHide(SU.Fields.CashAccountID.ToString(), True)
                        ' Sub-report list: three value columns are hidden and TotalDescription is
                        ' shown as a checkbox.
                        Case SU.Procedures.Select.SubReports.ToString
                            .ColumnHide(SU.Fields.GrandTotal.ToString(), True)
                            .ColumnHide(SU.Fields.SubReport_Type.ToString(), True)
                            .ColumnHide(SU.Fields.Value.ToString(), True)
                            .ColumnStyle(SU.Fields.TotalDescription.ToString(), ColumnStyle.CheckBox)
                        ' Four names share one layout: GroupID is hidden and Reference gets its
                        ' header. The parent form then picks between the adjustments layout and
                        ' the general one.
                        Case SU.Tables.SubReportDetails.ToString, SU.AdditionalSelectInfo.BatchesPost.ToString, SU.AdditionalSelectInfo.RollupToGlobal.ToString, SU.AdditionalSelectInfo.RollupToRenew.ToString
                            .ColumnHide(SU.Fields.GroupID.ToString(), True)
                            .ColumnHeader(SU.Fields.Reference.ToString, "Reference")
                            Select Case suGrid1.ParentForm.Name
                                Case SU.Forms.DistributeAdjustments.ToString
                                    ' On DistributeAdjustments the sort indicator is set on
                                    ' Sequence before that column is hidden, so the ascending
                                    ' order comes from a column the user does not see.
                                    .ColumnSortIndicator(SU.Fields.Sequence.ToString, SortIndicator.Ascending)
                                    .ColumnHide(SU.Fields.PurchaseOrderNumber.ToString(), True)
                                    .ColumnHide(SU.Fields.Sequence.ToString(), True)
                                    .ColumnHide(SU.Fields.OriginalAccount_Number.ToString(), True)
                                    .ColumnCellDeactivation(SU.Fields.Adjust_Reference_Number.ToString(), Activation.ActivateOnly, True, 0)
                                Case Else
                                    ' Other forms sort by GroupID ascending, hide five columns,
                                    ' and bring back CheckReferenceNumber under the header
                                    ' "Reference Number", with a "CheckReferenceNumberValidation"
                                    ' column added and cell error validation turned on.
                                    .ColumnSortIndicator(SU.Fields.GroupID.ToString, SortIndicator.Ascending)
                                    .ColumnHide(SU.Fields.JournalID.ToString(), True)
                                    .ColumnHide(SU.Fields.GroupName.ToString(), True)
                                    .ColumnHide(SU.Fields.PurchaseOrderNumber.ToString(), True)
                                    .ColumnHide(SU.Fields.SpecialCircumstance.ToString(), True)
                                    .ColumnHide(SU.Fields.Check_Number.ToString(), True)
                                    .ColumnAdd(SU.Fields.CheckReferenceNumber.ToString() & "Validation", True)
                                    .ColumnHide(SU.Fields.CheckReferenceNumber.ToString(), False)
                                    .ColumnHeader(SU.Fields.CheckReferenceNumber.ToString(), "Reference Number")
                                    .ValidateCellErrors(SU.Fields.CheckReferenceNumber.ToString) = True
                                    ' Only this branch sets the grid's Visible property to True.
                                    .Visible = True
                                    ' Uses Activation.Disabled with False, where the adjustments
                                    ' branch uses ActivateOnly with True for its deactivation
                                    ' call.
                                    .ColumnCellDeactivation(SU.Fields.CheckReferenceNumber.ToString, Activation.Disabled, False, 0)
                            End Select
                        ' Reverse-coding rollups: nine columns are always hidden. The grid's
                        ' OwnerName, not its parent form name, then selects the Reconcile or
                        ' ChartOfAccountTransactions layout, and other owners keep just the nine
                        ' hides.
                        Case SU.Procedures.Select.RollupToReverseCoding.ToString
                            .ColumnHide(SU.Fields.transaction_id.ToString(), True)
                            .ColumnHide(SU.Fields.LineID.ToString(), True)
                            .ColumnHide(SU.Fields.SubReport_Type.ToString(), True)
                            .ColumnHide(SU.Fields.Value.ToString(), True)
                            .ColumnHide(SU.Fields.BatchNumber.ToString(), True)
                            .ColumnHide(SU.Fields.TransactionDate.ToString(), True)
                            .ColumnHide(SU.Fields.Circumstance.ToString(), True)
                            .ColumnHide(SU.Fields.JournalBatchID.ToString(), True)
                            .ColumnHide(SU.Fields.Account_Type.ToString, True)
                            ' Matches on OwnerName, unlike most branches in this method, which
                            ' test ParentForm.Name or SasForm.Name.
                            Select Case .OwnerName
                                Case SU.Forms.Reconcile.ToString
                                    .ColumnHide(SU.Fields.Entry_Date.ToString(), True)
                                    .ColumnHide(SU.Fields.PayeeNameReference.ToString(), True)
                                    .ColumnHide(SU.Fields.GrandTotal.ToString(), True)
                                    .ColumnHide(SU.Fields.RequisitionNumber.ToString(), True)
                                    .ColumnCellActivation(SU.Fields.TransactionSubType.ToString, Activation.ActivateOnly, 0)
                                    .ColumnCellActivation(SU.Fields.PurchaseRequisitionNumber.ToString, Activation.ActivateOnly, 0)
                                    .ColumnCellActivation(SU.Fields.ReceivedFrom.ToString, Activation.ActivateOnly, 0)
                                    .ColumnCellActivation(SU.Fields.Transaction_Code.ToString, Activation.ActivateOnly, 0)
                                    .ColumnCellActivation(SU.Fields.BatchNumber.ToString, Activation.ActivateOnly, 0)
                                    ' Adds a column keyed "Reference_Number_DistActual", formed by
                                    ' adding "Actual" to the field name, before the original
                                    ' Reference_Number_Dist column is made ActivateOnly.
                                    .ColumnAdd(SU.Fields.Reference_Number_Dist.ToString() & "Actual", True)
                                    .ColumnCellActivation(SU.Fields.Reference_Number_Dist.ToString(), Activation.ActivateOnly, 0)
                                Case SU.Forms.ChartOfAccountTransactions.ToString
                                    .ColumnHide(SU.Fields.TransactionDescription.ToString(), True)
                                    .ColumnHide(SU.Fields.Transaction_Code.ToString(), True)
                                    .ColumnHide(SU.Fields.PurchaseRequisitionNumber.ToString(), True)
                                    .ColumnHide(SU.Fields.BatchAmountTotal.ToString(), True)
                                    ' Two short-form dropdowns with NoEdit and width 12:
                                    ' ReceivedFromID shows ReceivedFrom, and CheckNumber shows
                                    ' PayeeNameReference.
                                    .DropDownList(0, SU.Fields.ReceivedFromID.ToString, SU.Fields.ReceivedFrom.ToString(), EditTypes.NoEdit, 12, True)
                                    .DropDownList(0, SU.Fields.CheckNumber.ToString, SU.Fields.PayeeNameReference.ToString, EditTypes.NoEdit, 12, True)
                                    .ColumnCellActivation(SU.Fields.GrandTotal.ToString, Activation.ActivateOnly, 0)
                                    .ColumnCellActivation(SU.Fields.RequisitionNumber.ToString, Activation.ActivateOnly, 0)
                                    lDTV = New DataView
                                    ' Runs the RollupPayeeType search with @Description set to
                                    ' "PayeeType". The returned view becomes the row source of the
                                    ' Payee Type dropdown on the next call.
                                    lDTV = GetDataView(SU.Procedures.Search.RollupPayeeType.ToString, "@Description",
                                                       "PayeeType")
                                    ' This overload takes the data view as an argument, so the
                                    ' dropdown lists exactly the rows the payee-type search
                                    ' returned, shown by PayeeTypeName and PayeeTypeDescription.
                                    .DropDownList(0, SU.Fields.PayeeTypeID.ToString,
                                                  SU.Fields.PayeeTypeName.ToString, SU.Fields.PayeeTypeDescription.ToString, "",
                                                  SU.Fields.PayeeTypeDescription.ToString(), "Payee Type", EditTypes.NoEdit, 12, True, lDTV, False, "")
                            End Select
                        ' Payments layout depends on the parent form: Reconcile gets a date sort
                        ' and date-style cells, and every other form hides twelve columns.
                        Case SU.Tables.Payments.ToString
                            Select Case suGrid1.ParentForm.Name
                                Case SU.Forms.Reconcile.ToString
                                    ' Orders the rows by Invoice_Date on the Reconcile form;
                                    ' SortFields takes a field name string here and a
                                    ' comma-separated list in the fund control branch.
                                    .SortFields = SU.Fields.Invoice_Date.ToString
                                    .ColumnHide(SU.Fields.GrandTotal.ToString(), True)
                                    .ColumnHide(SU.Fields.SubReport_Type.ToString(), True)
                                    .ColumnHide(SU.Fields.Value.ToString(), True)
                                    .ColumnHide(SU.Fields.Transaction_Description.ToString(), True)
                                    ' Gives three columns the DateWithoutDropDown style after
                                    ' Transaction_Description is hidden.
                                    .ColumnStyle(SU.Fields.TransactionDescription.ToString(), ColumnStyle.DateWithoutDropDown)
                                    .ColumnStyle(SU.Fields.TransactionSubType.ToString(), ColumnStyle.DateWithoutDropDown)
                                    .ColumnStyle(SU.Fields.PurchaseRequisitionNumber.ToString(), ColumnStyle.DateWithoutDropDown)
                                Case Else
                                    .ColumnHide(SU.Fields.Transaction_Description.ToString(), True)
                                    .ColumnHide(SU.Fields.Security_Code.ToString(), True)
                                    .ColumnHide(SU.Fields.TransactionDescription.ToString(), True)
                                    .ColumnHide(SU.Fields.Payee_Name.ToString(), True)
                                    .ColumnHide(SU.Fields.PurchaseRequisitionNumber.ToString(), True)
                                    .ColumnHide(SU.Fields.PayeeType.ToString(), True)
                                    .ColumnHide(SU.Fields.PayeeID.ToString(), True)
                                    .ColumnHide(SU.Fields.SubReport_Type.ToString(), True)
                                    .ColumnHide(SU.Fields.Value.ToString(), True)
                                    .ColumnHide(SU.Fields.BatchNumber.ToString(), True)
                                    .ColumnHide(SU.Fields.TransactionTotal.ToString(), True)
                                    .ColumnHide(SU.Fields.TransactionTypeName.ToString(), True)
                            End Select
                        ' AP invoice details: CheckSort is hidden but still used as the sort
                        ' field, so rows keep check order without showing the key. CheckNumber
                        ' gets a payee dropdown with width argument 12 and a ColumnLength of 10.
                        Case SU.Tables.APInvoiceDetails.ToString
                            .ColumnHide(SU.Fields.CheckSort.ToString(), True)
                            .ColumnHide(SU.Fields.PayeeID.ToString(), True)
                            .SortFields = SU.Fields.CheckSort.ToString
                            .DropDownList(0, SU.Fields.CheckNumber.ToString, SU.Fields.PayeeNameReference.ToString, EditTypes.NoEdit, 12, False)
                            .ColumnLength(SU.Fields.CheckNumber.ToString, 10, 12 * .Font.Size)
                        ' The search and select versions of FindDisbursement share one layout,
                        ' which only hides ID.
                        Case SU.Procedures.Search.FindDisbursement.ToString, SU.Procedures.Select.FindDisbursement.ToString
                            .ColumnHide(SU.Fields.ID.ToString(), True)
                        ' Check reversal has two layouts: one on the search screen and one on
                        ' every other form.
                        Case SU.Tables.ChecksReversal.ToString
                            If .ParentForm.Name = SU.Forms.SearchScreen.ToString Then
                                ' Filters the grid's own DataView so rows whose SubTransactionType
                                ' is 'ApCashAcct' or 'PrCashAcct' are left out. If DataView were
                                ' Nothing here, the exception would go to the Catch.
                                .DataView.RowFilter = SU.Fields.SubTransactionType.ToString & " not in ('ApCashAcct','PrCashAcct')"
                                ' Adds AccountMask and AccountTypeID as grid columns of type
                                ' String, with the labels "Account Mask" and "Account Type ID".
                                .ColumnAdd(SU.Fields.AccountMask.ToString(), "Account Mask", False, ColumnStyle.Edit, GetType(String), True, -1)
                                .ColumnAdd(SU.Fields.AccountTypeID.ToString(), "Account Type ID", False, ColumnStyle.Default, GetType(String), True, -1)
                                .ColumnHide(SU.Fields.SubTransactionType.ToString(), True)
                                .ColumnCellActivation(SU.Fields.SubTransactionTypeSearch.ToString(), Activation.ActivateOnly, 0)
                                .ColumnHide(SU.Fields.PayeeNumber.ToString(), True)
                                .SortFields = SU.Fields.PayeeNumber.ToString
                                ' Loads every account, keeps rows whose AccountTypeID compares
                                ' below '8', and sorts by that ID. For example, a type of 3 stays
                                ' and types 8 and 9 are dropped, so the Account Type dropdown
                                ' lists the remaining types in order.
                                lDTV2 = GetDataView(SU.Procedures.Search.GetAllAccounts.ToString)
                                lDTV2.RowFilter = SU.Fields.AccountTypeID.ToString() & "<'8'"
                                lDTV2.Sort = SU.Fields.AccountTypeID.ToString()
                                .DropDownList(0, SU.Fields.AccountTypeID.ToString(), SU.Fields.AccountTypeID.ToString, "", "", "",
                                              "Account Type ID", EditTypes.None, 20, False, lDTV2, False, "")
                            Else
                                ' IndexOf returns -1 when the column is missing, so AccountMask is
                                ' added to the underlying DataTable only once. A second
                                ' Columns.Add with the same name would throw a
                                ' DuplicateNameException on a repeat run.
                                If .DataView.Table.Columns.IndexOf(SU.Fields.AccountMask.ToString()) < 0 Then
                                    .DataView.Table.Columns.Add(SU.Fields.AccountMask.ToString(), GetType(String))
                                End If
                                .ColumnHide(SU.Fields.PayeeNumber.ToString(), True)
                                .ColumnHide(SU.Fields.ID.ToString(), True)
                                .ColumnHide(SU.Fields.AccountTypeID.ToString(), True)
                                .ColumnHide(SU.Fields.AccountMask.ToString(), True)
                                .SortFields = SU.Fields.PayeeNumber.ToString
                                ' ValidationInformation takes the FundNumber of the data control's
                                ' current edit row when one exists, or 0 otherwise. It is set
                                ' before the account dropdown is rebuilt below.
                                If suGrid1.SuDataControl IsNot Nothing AndAlso suGrid1.SuDataControl.EditDataRow IsNot Nothing Then
                                    suGrid1.ValidationInformation = suGrid1.SuDataControl.EditDataRow(SU.Fields.FundNumber.ToString)
                                Else
                                    suGrid1.ValidationInformation = 0
                                End If
                                ' Passes Nothing as the data view of Account_Number before the
                                ' chart-of-account dropdown is defined on it again.
                                .ColumnDataViewSet(SU.Fields.Account_Number.ToString(), Nothing)
                                .DropDownList(0, SU.Fields.Account_Number.ToString, SU.Fields.Account_Number.ToString,
                                              SU.Fields.ChartOfAccount_Name.ToString, SU.Fields.ChartOfAccount_Name.ToString,
                                              "Chart of Account Number", EditTypes.None, 20, False, True, SU.Fields.ID.ToString)
                                ' The three visible text columns get the same second argument, 36,
                                ' and a width of 20 × font size, e.g. 165 at a font size of 8.25.
                                .ColumnLength(SU.Fields.ChartOfAccount_Name.ToString(), 36, 20 * .Font.Size)
                                .ColumnLength(SU.Fields.Account_Number.ToString, 36, 20 * .Font.Size)
                                .ColumnLength(SU.Fields.SubTransactionTypeSearch.ToString, 36, 20 * .Font.Size)
                            End If
                        ' Reconciled batch search: two columns are hidden and DateReconciled gets
                        ' the ActivateOnly deactivation call with True.
                        Case SU.Procedures.Search.GetReconciledBatch.ToString
                            .ColumnHide(SU.Fields.GroupName.ToString(), True)
                            .ColumnHide(SU.Fields.PurchaseOrderNumber.ToString(), True)
                            .ColumnCellDeactivation(SU.Fields.DateReconciled.ToString, Activation.ActivateOnly, True, 0)
                        ' Reconciled record search: the SortID column is hidden and rows are
                        ' ordered by chart-of-account name.
                        Case SU.Procedures.Search.GetReconciledRecord.ToString
                            .ColumnHide(SU.Fields.SortID.ToString(), True)
                            .SortFields = SU.Fields.ChartOfAccount_Name.ToString
                        ' Login list: only LoginID's width is set, to 12 × font size.
                        Case SU.Procedures.Select.LoginNames.ToString
                            .ColumnLength(SU.Fields.LoginID.ToString, 0, 12 * .Font.Size)
                        ' Special-details journal: FromDate and ToDate are shown as dates without
                        ' a dropdown calendar.
                        Case SU.Tables.DisbursementSpecialDetailsJournal.ToString
                            .ColumnStyle(SU.Fields.FromDate.ToString, ColumnStyle.DateWithoutDropDown)
                            .ColumnStyle(SU.Fields.ToDate.ToString, ColumnStyle.DateWithoutDropDown)
                        ' EFT transaction details: ID is hidden and Account_Number gets the
                        ' chart-of-account dropdown with its ID key.
                        Case SU.Tables.EFTransactionDetails.ToString
                            .ColumnHide(SU.Fields.ID.ToString(), True)
                            .DropDownList(0, SU.Fields.Account_Number.ToString, SU.Fields.Account_Number.ToString,
                                          SU.Fields.ChartOfAccount_Name.ToString, SU.Fields.ChartOfAccount_Name.ToString,
                                          "Chart of Account Number", EditTypes.None, 20, True, True, SU.Fields.ID.ToString)
                        ' Special reconciled batches: three columns are hidden and the transfer
                        ' number is formatted, then deactivated.
                        Case SU.Procedures.Search.GetReconciledBatchSpecial.ToString
                            .ColumnHide(SU.Fields.Check_Number.ToString(), True)
                            .ColumnHide(SU.Fields.CheckType.ToString(), True)
                            .ColumnHide(SU.Fields.SpecialCircumstance.ToString(), True)
                            ' "###0.000" always shows three decimals and at least one whole digit:
                            ' 12.5 becomes "12.500", 1234 becomes "1234.000" and 0.5 becomes
                            ' "0.500".
                            .SetColumnFormat(SU.Fields.AccountTransferNumber.ToString(), "###0.000", 0)
                            .ColumnCellDeactivation(SU.Fields.AccountTransferNumber.ToString, Activation.ActivateOnly, True, 0)
                        ' Rows sort by Post_To_GL and then by RecordID. Only the Reconcile form
                        ' also gives Post_To_GL the date-without-dropdown style.
                        Case SU.Tables.FundControlBalancesSummary.ToString
                            .SortFields = SU.Fields.Post_To_GL.ToString & "," & SU.Fields.RecordID.ToString
                            If suGrid1.ParentForm.Name = SU.Forms.Reconcile.ToString Then .ColumnStyle(SU.Fields.Post_To_GL.ToString(), ColumnStyle.DateWithoutDropDown)
                        ' Eight reversing, disbursement and budget names share this setup.
                        ' Disbursements, DistributeBudgetValidate and GetDisbursementRefNumber are
                        ' also handled in the search-form switch, so this case only reaches them
                        ' on other forms.
                        Case SU.Procedures.Select.GetReversingOpenEndProjectDetails.ToString,
                             SU.Procedures.Search.Disbursements.ToString,
                             SU.Procedures.Search.GetReversingOpenEndProjectDetailsRenew.ToString,
                             SU.Procedures.Select.GetReversingOpenEndProjectDetailsRenew.ToString,
                             SU.Procedures.Search.DistributeBudgetValidate.ToString,
                             SU.Procedures.Select.GetReversingOpenEndProjectDetailsPost_to_GL.ToString,
                             SU.Procedures.Select.GetReversingOpenEndProjectDetailsAward.ToString,
                             SU.Procedures.Search.GetDisbursementRefNumber.ToString
                            ' Sets the batch and primary key field names the grid works with for
                            ' these tables: BatchID and RecordID.
                            .BatchKeyFieldName = SU.Fields.BatchID
                            .PrimaryKeyFieldName = SU.Fields.RecordID
                            .ColumnHide(SU.Fields.ID.ToString(), True)
                            .ColumnHide(SU.Fields.CashAccountID.ToString(), True)
                            .ColumnHide(SU.Fields.FundName.ToString(), True)
                            .DropDownList(0, SU.Fields.Account_Number.ToString, SU.Fields.Account_Number.ToString,
                                          SU.Fields.ChartOfAccount_Name.ToString, SU.Fields.ChartOfAccount_Name.ToString,
                                          "Chart of Account Number", EditTypes.None, 20, True, True, SU.Fields.ID.ToString)
                            ' RecordID can take focus but cannot be edited in every one of the
                            ' eight tables.
                            .ColumnCellActivation(SU.Fields.RecordID.ToString, Activation.ActivateOnly, 0)
                            ' The inner switch reads the bound DataView's table name, which is the
                            ' value lstrTableName took at the start whenever a view is bound.
                            Select Case suGrid1.DataView.Table.TableName
                                ' Renew pair: the reference, description and GL-posting columns
                                ' are hidden. The select variant also hides invoice and transfer
                                ' IDs, while the search variant hides Amount.
                                Case SU.Procedures.Search.GetReversingOpenEndProjectDetailsRenew.ToString, SU.Procedures.Select.GetReversingOpenEndProjectDetailsRenew.ToString
                                    .ColumnHide(SU.Fields.Reference_Number.ToString, True)
                                    .ColumnHide(SU.Fields.Description.ToString(), True)
                                    .ColumnHide(SU.Fields.Post_To_GL.ToString(), True)
                                    If suGrid1.DataView.Table.TableName = SU.Procedures.Select.GetReversingOpenEndProjectDetailsRenew.ToString Then
                                        .ColumnHide(SU.Fields.Invoice_Number.ToString(), True)
                                        .ColumnHide(SU.Fields.AccountTransferID.ToString(), True)
                                    Else
                                        .ColumnHide(SU.Fields.Amount.ToString, True)
                                    End If
                                ' Budget pair: Amount becomes "Budget Amount", four columns
                                ' including "Modified" are hidden, Description defaults to "Budget
                                ' Entry", and RecordID is shown.
                                Case SU.Procedures.Search.DistributeBudgetValidate.ToString, SU.Procedures.Select.GetReversingOpenEndProjectDetailsPost_to_GL.ToString
                                    .ColumnHeader(SU.Fields.Amount.ToString, "Budget Amount")
                                    .ColumnHide(SU.Fields.Invoice_Number.ToString(), True)
                                    .ColumnHide(SU.Fields.AccountTransferID.ToString(), True)
                                    .ColumnHide(SU.Fields.Post_To_GL.ToString(), True)
                                    .ColumnHide("Modified", True)
                                    .DefaultValue(SU.Fields.Description.ToString) = "Budget Entry"
                                    .ColumnHide(SU.Fields.RecordID.ToString(), False)
                                ' Receipt pair: a "Post_To_GLValidation" column is added, cash
                                ' account and received-from dropdowns are set up, RecordID moves
                                ' next to Entry_Date, and Description becomes a required column.
                                Case SU.Procedures.Select.GetReversingOpenEndProjectDetails.ToString, SU.Procedures.Search.Disbursements.ToString
                                    .ColumnAdd(SU.Fields.Post_To_GL.ToString() & "Validation", True)
                                    .ColumnHeader(SU.Fields.Reference_Number.ToString, "Receipt Number")
                                    .DropDownList(0, SU.Fields.CashAccount_Number.ToString(), SU.Fields.Account_Number.ToString(), SU.Fields.ChartOfAccount_Name.ToString(), SU.Fields.CashAccount_Name.ToString(), "Cash Account Number", EditTypes.None, 20, True, True, SU.Fields.ID.ToString())
                                    .ColumnHide(SU.Fields.Payment_Number.ToString(), True)
                                    .ColumnHide(SU.Fields.AccountTransferID.ToString(), True)
                                    .ColumnHide(SU.Fields.Invoice_Number.ToString(), True)
                                    ' The received-from dropdown shows ReceivedFromName with
                                    ' NoEdit and uses ReceivedFromKey as its key argument. The
                                    ' type and key columns are then hidden, so only the ID column
                                    ' with its names stays visible.
                                    .DropDownList(0, SU.Fields.ReceivedFromID.ToString(), SU.Fields.ReceivedFromID.ToString(), SU.Fields.ReceivedFromName.ToString(), SU.Fields.ReceivedFromName.ToString(), "Received From ID", EditTypes.NoEdit, 12, False, False, SU.Fields.ReceivedFromKey.ToString())
                                    .ColumnHide(SU.Fields.ReceivedFromType.ToString(), True)
                                    .ColumnHide(SU.Fields.ReceivedFromKey.ToString(), True)
                                    .ColumnHeader(SU.Fields.Amount.ToString, "Amount")
                                    .ColumnHide(SU.Fields.RecordID.ToString, False)
                                    .ColumnVisiblePositionSet(SU.Fields.RecordID.ToString, .ColumnVisiblePositionGet(SU.Fields.Entry_Date.ToString) + 1)
                                    .ColumnRequired(SU.Fields.Description.ToString) = True
                                ' Award and reference-number pair: a "Post_To_GLValidation" column
                                ' is added, several batch columns are hidden, and three columns
                                ' get an edit button style. The parent form then decides the
                                ' dropdowns and extra hiding.
                                Case SU.Procedures.Select.GetReversingOpenEndProjectDetailsAward.ToString, SU.Procedures.Search.GetDisbursementRefNumber.ToString
                                    .ColumnAdd(SU.Fields.Post_To_GL.ToString() & "Validation", True)
                                    .ColumnHide(SU.Fields.LockBitFlag.ToString(), True)
                                    .ColumnHeader(SU.Fields.Reference_Number.ToString(), "Reference Number")
                                    .ColumnHide(SU.Fields.BatchGroupID.ToString(), True)
                                    .ColumnHide(SU.Fields.RolledToBatchID.ToString(), True)
                                    .ColumnHide(SU.Fields.GrandTotal.ToString(), True)
                                    .ColumnHide(SU.Fields.SubReport_Type.ToString(), True)
                                    .ColumnHide(SU.Fields.Value.ToString(), True)
                                    .ColumnHide(SU.Fields.BatchState.ToString(), True)
                                    .ColumnStyle(SU.Fields.APRenewalID.ToString(), ColumnStyle.EditButton)
                                    .ColumnStyle(SU.Fields.PrimaryLoginID.ToString(), ColumnStyle.EditButton)
                                    .ColumnStyle(SU.Fields.ReceivedFrom.ToString(), ColumnStyle.EditButton)
                                    ' Applies on any form other than ApprovePayments and
                                    ' BatchItemsElectronicFunds: payee and invoice dropdowns are
                                    ' added, RecordID is shown after Entry_Date, and Description
                                    ' becomes required.
                                    If Not (.ParentForm.Name = SU.Forms.ApprovePayments.ToString) And Not (.ParentForm.Name = SU.Forms.BatchItemsElectronicFunds.ToString) Then
                                        .DropDownList(0, SU.Fields.CheckReceivedFrom.ToString, SU.Fields.PayeeName.ToString(), EditTypes.NoEdit, 12, False)
                                        .DropDownList(0, SU.Fields.InvID.ToString(), SU.Fields.InvJobNumberComplete.ToString(), EditTypes.None, 22, False)
                                        .ColumnHide(SU.Fields.RecordID.ToString, False)
                                        .ColumnVisiblePositionSet(SU.Fields.RecordID.ToString, .ColumnVisiblePositionGet(SU.Fields.Entry_Date.ToString) + 1)
                                        .ColumnRequired(SU.Fields.Description.ToString) = True
                                    End If
                                    ' The Award select hides the invoice and transfer IDs. The
                                    ' reference-number search hides Amount and then changes
                                    ' further on the two payment-approval forms.
                                    If suGrid1.DataView.Table.TableName = SU.Procedures.Select.GetReversingOpenEndProjectDetailsAward.ToString Then
                                        .ColumnHide(SU.Fields.Invoice_Number.ToString(), True)
                                        .ColumnHide(SU.Fields.AccountTransferID.ToString(), True)
                                    Else
                                        .ColumnHide(SU.Fields.Amount.ToString, True)
                                        ' On ApprovePayments and BatchItemsElectronicFunds the
                                        ' edit-button and reference columns are hidden and
                                        ' Entry_Date is shown, in place of the dropdown setup the
                                        ' other forms got above.
                                        Select Case .ParentForm.Name
                                            Case SU.Forms.ApprovePayments.ToString, SU.Forms.BatchItemsElectronicFunds.ToString
                                                .ColumnHide(SU.Fields.ReceivedFrom.ToString(), True)
                                                .ColumnHide(SU.Fields.PayeeName.ToString(), True)
                                                .ColumnHide(SU.Fields.PrimaryLoginID.ToString(), True)
                                                .ColumnHide(SU.Fields.APRenewalID.ToString(), True)
                                                .ColumnHide(SU.Fields.Reference_Number.ToString(), True)
                                                .ColumnHide(SU.Fields.Entry_Date.ToString(), False)
                                                ' ApprovePayments shows the account name in place of
                                                ' the number, makes it ActivateOnly, and inserts the
                                                ' AddAll button column just after it. For example,
                                                ' if the name column is at position 5, the button
                                                ' goes to 6.
                                                If .ParentForm.Name = SU.Forms.ApprovePayments.ToString Then
                                                    .ColumnHide(SU.Fields.Account_Number.ToString, True)
                                                    .ColumnHide(SU.Fields.ChartOfAccount_Name.ToString, False)
                                                    .ColumnCellActivation(SU.Fields.ChartOfAccount_Name.ToString, Activation.ActivateOnly, 0)
                                                    lintCount = .ColumnVisiblePositionGet(SU.Fields.ChartOfAccount_Name.ToString)
                                                    ' The button column uses the AddAll special key, a
                                                    ' blank caption and the grid's add image, at the
                                                    ' position worked out from lintCount.
                                                    .NewButtonColumn(SuGrid.SpecialColumnKeys.AddAll.ToString, "", .ImageAddIndex, lintCount + 1)
                                                End If
                                        End Select
                                    End If
                            End Select
                        ' Completed reversing details: three ID and name columns are ActivateOnly,
                        ' and an "AccountIDValidation" column is added.
                        Case SU.Procedures.Select.GetReversingTransactionDetailsComplete.ToString
                            .ColumnCellActivation(SU.Fields.FundName.ToString, Activation.ActivateOnly, 0)
                            .ColumnCellActivation(SU.Fields.Related_AccountID.ToString, Activation.ActivateOnly, 0)
                            .ColumnCellActivation(SU.Fields.WithdrawAccountID.ToString, Activation.ActivateOnly, 0)
                            .ColumnAdd(SU.Fields.AccountID.ToString() & "Validation", True)
                        ' Invoice adjustments hide their three adjustment bookkeeping columns.
                        Case SU.Tables.InvoicesAdjust.ToString
                            .ColumnHide(SU.Fields.AdjustmentID.ToString(), True)
                            .ColumnHide(SU.Fields.AdjustmentBatchID.ToString(), True)
                            .ColumnHide(SU.Fields.AdjustmentSource.ToString(), True)
                        ' Adds eight helper columns by suffix: two "Validation" columns for the
                        ' Combine and With account numbers, and "Combine" and "With" versions of
                        ' ObjectNumber, AccountTypeID and FundNumber, e.g. "FundNumberCombine".
                        ' Two account dropdowns labelled "Combine" and "With" follow.
                        Case SU.Procedures.Select.PayEquivalenceStatus.ToString()
                            .ColumnAdd(SU.Fields.CombineAccountNumber.ToString() & "Validation", True)
                            .ColumnAdd(SU.Fields.WithAccountNumber.ToString() & "Validation", True)
                            .ColumnAdd(SU.Fields.ObjectNumber.ToString() & "Combine", True)
                            .ColumnAdd(SU.Fields.ObjectNumber.ToString() & "With", True)
                            .ColumnAdd(SU.Fields.AccountTypeID.ToString() & "Combine", True)
                            .ColumnAdd(SU.Fields.AccountTypeID.ToString() & "With", True)
                            .ColumnAdd(SU.Fields.FundNumber.ToString() & "Combine", True)
                            .ColumnAdd(SU.Fields.FundNumber.ToString() & "With", True)
                            .DropDownList(0, SU.Fields.CombineAccountNumber.ToString, SU.Fields.Account_Number.ToString,
                                          SU.Fields.ChartOfAccount_Name.ToString, SU.Fields.CombineAccountName.ToString, "Combine",
                                          EditTypes.NoEdit, 30, True, True, SU.Fields.ID.ToString)
                            .DropDownList(0, SU.Fields.WithAccountNumber.ToString, SU.Fields.Account_Number.ToString,
                                          SU.Fields.ChartOfAccount_Name.ToString, SU.Fields.WithAccountName.ToString,
                                          "With", EditTypes.NoEdit, 30, True, True, SU.Fields.ID.ToString)
                            ' The two account dropdown columns get the same 36 and 20 × font size
                            ' setting used elsewhere for account numbers.
                            .ColumnLength(SU.Fields.CombineAccountNumber.ToString(), 36, 20 * .Font.Size)
                            .ColumnLength(SU.Fields.WithAccountNumber.ToString(), 36, 20 * .Font.Size)
                            .ColumnCellActivation(SU.Fields.AccountTypeName.ToString(), Activation.ActivateOnly, 0)
                            .ColumnCellActivation(SU.Fields.WithAccountTypeName.ToString(), Activation.ActivateOnly, 0)
                        ' The three payee tables are passed to the base class by name, which gives
                        ' them the same result as the Case Else at the end.
                        Case SU.Tables.PayeeNames.ToString, SU.Procedures.Search.OldPayeeNames.ToString, SU.Procedures.Search.RollupPayeeType.ToString
                            MyBase.SetControlProperties(suGrid1)
                        ' The five budget-detail views share a merge setting on
                        ' ChartOfAccount_Group. Administrative and board-summary forms hide
                        ' OriginalBudget, and ProjPrevious also hides Actual.
                        Case SU.Procedures.Select.GetBudgetDetail.ToString,
                             SU.Procedures.Select.GetBudgetDetailSummary.ToString,
                             SU.Procedures.Select.GetBudgetDetailDetailEdit.ToString,
                             SU.Procedures.Select.GetBudgetDetailByFund.ToString,
                             SU.Procedures.Select.GetBudgetDetailByProject.ToString
                            ' Passes MergedCellStyle.Never, the UltraGrid setting under which
                            ' cells in the column are not merged, together with the same-text
                            ' evaluation type.
                            .ColumnMerge(SU.Fields.ChartOfAccount_Group.ToString, MergedCellStyle.Never, MergedCellEvaluationType.MergeSameText)
                            Select Case .ParentForm.Name
                                Case SU.Forms.AdministrativeProjects.ToString, SU.Forms.BoardSummary.ToString
                                    .ColumnHide("OriginalBudget", True)
                                Case SU.Forms.ProjPrevious.ToString
                                    .ColumnHide("OriginalBudget", True)
                                    .ColumnHide("Actual", True)
                            End Select
                        ' Multi-project details: DueYear is deactivated. When
                        ' ValidationInformation holds a DataRow, the rows are limited to
                        ' TransactionDate between that row's FromDate and ToDate, both ends
                        ' included.
                        Case SU.Procedures.Search.GetMultiProjectDetailsFields.ToString
                            .ColumnCellDeactivation(SU.Fields.DueYear.ToString(), Activation.ActivateOnly, True, 0)
                            ' Anything other than a DataRow in ValidationInformation, including
                            ' Nothing, skips the date filter and leaves all rows visible.
                            If TypeOf .ValidationInformation Is DataRow Then
                                ldrEdit = CType(.ValidationInformation, DataRow)
                                ' Both conditions are joined with And, so a transaction dated
                                ' exactly on ToDate passes, while one day after ToDate or one day
                                ' before FromDate is filtered out.
                                .ColumnFilter(New NortaNix.ColumnFilter() {
                                    New NortaNix.ColumnFilter(SU.Fields.TransactionDate.ToString, FilterComparisionOperator.GreaterThanOrEqualTo, ldrEdit(SU.Fields.FromDate.ToString), FilterLogicalOperator.And),
                                    New NortaNix.ColumnFilter(SU.Fields.TransactionDate.ToString, FilterComparisionOperator.LessThanOrEqualTo, ldrEdit(SU.Fields.ToDate.ToString), FilterLogicalOperator.And)})
                            End If
                        ' Fiscal year grid: six columns are hidden first and FyStatus is
                        ' relabelled "Reports". The hosting SasForm then shows some of them again,
                        ' and every form gets the thirty fund dropdowns afterwards.
                        Case SU.Tables.FiscalYear.ToString
                            .ColumnHide(SU.Fields.DefaultID.ToString(), True)
                            .ColumnHide(SU.Fields.FiscalYearLocked.ToString(), True)
                            .ColumnHide(SU.Fields.PriorFiscalYearChart.ToString(), True)
                            .ColumnHide(SU.Fields.PriorFiscalYearType.ToString(), True)
                            .ColumnHide(SU.Fields.ModifiedDate.ToString(), True)
                            .ColumnHide(SU.Fields.FyStatus.ToString, True)
                            .ColumnCellActivation(SU.Fields.ClosingFundID.ToString(), Activation.ActivateOnly, 0)
                            .ColumnCellActivation(SU.Fields.FyStatus.ToString, Activation.ActivateOnly, 0)
                            ' This ColumnHeader call takes a third argument, 0, which most header
                            ' calls in this method leave out.
                            .ColumnHeader(SU.Fields.FyStatus.ToString, "Reports", 0)
                            Select Case .SasForm.Name
                                Case SU.Forms.MultiFiscalYear.ToString
                                    .ColumnHide(SU.Fields.ModifiedDate.ToString, False)
                                Case SU.Forms.LeaveBalances.ToString
                                ' LeaveBalances and the five project forms are matched with empty
                                ' bodies, so they keep all six columns hidden.
                                Case SU.Forms.AdministrativeProjects.ToString, SU.Forms.ProjPrevious.ToString, SU.Forms.Projects.ToString, SU.Forms.MultiProjectsAdds.ToString, SU.Forms.SelectSubProject.ToString
                                Case SU.Forms.FundControlBalances.ToString, SU.Forms.BudgetEntrySummary.ToString, SU.Forms.BoardSummary.ToString
                                    .ColumnHide(SU.Fields.FyStatus.ToString, False)
                                Case SU.Forms.FiscalYear.ToString
                                    .ColumnHide(SU.Fields.PriorFiscalYearChart.ToString, False)
                                ' The human-resource forms and BoardNames show both
                                ' PriorFiscalYearType and FyStatus again, while FiscalYear shows
                                ' only PriorFiscalYearChart.
                                Case SU.Forms.HumanResourceBatch.ToString, SU.Forms.HumanResourceRate.ToString, SU.Forms.BoardNames.ToString, SU.Forms.HumanResourceLeave.ToString, SU.Forms.HumanResourceTransfer.ToString, SU.Forms.HumanResourceHistory.ToString
                                    .ColumnHide(SU.Fields.PriorFiscalYearType.ToString, False)
                                    .ColumnHide(SU.Fields.FyStatus.ToString, False)
                            End Select

                            ' Runs thirty times and builds a NoEdit "Actual Fund" dropdown on the
                            ' columns keyed "1" to "30". Each one lists FundNumber with FundName
                            ' and uses ClosingFundID as its key argument.
                            For lintCount2 = 1 To 30
                                .DropDownList(0, lintCount2.ToString, SU.Fields.FundNumber.ToString, SU.Fields.FundName.ToString, "",
                                              "Actual Fund", EditTypes.NoEdit, 3, False, False, SU.Fields.ClosingFundID.ToString)
                            Next
                        ' Fund column data: ten sorting, heading and audit columns are hidden and
                        ' nothing else changes.
                        Case SU.Tables.FundColumnData.ToString
                            .ColumnHide(SU.Fields.FyStatus.ToString(), True)
                            .ColumnHide(SU.Fields.ClosingFundHeading.ToString(), True)
                            .ColumnHide(SU.Fields.NeedReport.ToString(), True)
                            .ColumnHide(SU.Fields.GroupNumber.ToString(), True)
                            .ColumnHide(SU.Fields.NewClosing.ToString(), True)
                            .ColumnHide(SU.Fields.NewOpening.ToString(), True)
                            .ColumnHide(SU.Fields.SortOrder.ToString(), True)
                            .ColumnHide(SU.Fields.OpenSort.ToString(), True)
                            .ColumnHide(SU.Fields.ClosingSort.ToString(), True)
                            .ColumnHide(SU.Fields.DateModified.ToString(), True)
                        ' ACT withholdings and projects: Account_Number gets the chart-of-account
                        ' dropdown, then every band-0 column except DWAcctNum and ExpAcctNum
                        ' becomes ActivateOnly, the dropdown column included.
                        Case SU.Procedures.Select.GetACTWithholdingsTotal.ToString, SU.Procedures.Search.ACTProjects.ToString
                            .DropDownList(0, SU.Fields.Account_Number.ToString, SU.Fields.Account_Number.ToString,
                                          SU.Fields.ChartOfAccount_Name.ToString, SU.Fields.ChartOfAccount_Name.ToString,
                                          "Chart of Account Number", EditTypes.None, 20, True, True, SU.Fields.ID.ToString)
                            For Each lUGC In .DisplayLayout.Bands(0).Columns
                                Select Case lUGC.Key
                                    ' An empty Case leaves the two account-number columns editable
                                    ' while the loop locks every other column.
                                    Case SU.Fields.DWAcctNum.ToString, SU.Fields.ExpAcctNum.ToString
                                    Case Else
                                        lUGC.CellActivation = Activation.ActivateOnly
                                End Select
                            Next
                        ' Withholdings for a batch: only DWAmount gets the ActivateOnly
                        ' deactivation call with True.
                        Case SU.Procedures.Search.GetACTWithholdingsForBatch.ToString
                            .ColumnCellDeactivation(SU.Fields.DWAmount.ToString, Activation.ActivateOnly, True, 0)
                        ' Grant expense summary hides five expense type and percentage columns.
                        Case SU.Procedures.Search.GrantExpenseSummary.ToString
                            .ColumnHide(SU.Fields.ExpenseOverHeadType.ToString(), True)
                            .ColumnHide(SU.Fields.ExpenseTypeID.ToString(), True)
                            .ColumnHide(SU.Fields.ExpenseTypeName.ToString(), True)
                            .ColumnHide(SU.Fields.Percentage.ToString(), True)
                            .ColumnHide(SU.Fields.ExpenseTypeShortName.ToString(), True)
                        ' Totals grid: Debits and Credits get headers and widths of 12 × font
                        ' size, and TotalBy gets an empty header.
                        Case dsGridTotals.TableNames.TransactionTotals.ToString
                            .ColumnHeader(dsGridTotals.Fields.Debits.ToString, "Debits")
                            .ColumnHeader(dsGridTotals.Fields.Credits.ToString, "Credits")
                            .ColumnHeader(dsGridTotals.Fields.TotalBy.ToString, "")
                            .ColumnLength(dsGridTotals.Fields.Debits.ToString, 0, 12 * .Font.Size)
                            .ColumnLength(dsGridTotals.Fields.Credits.ToString, 0, 12 * .Font.Size)
                        ' Upload expenses: a Total column is ensured, grouping is built once, rows
                        ' are filtered to those not marked DoNotUpload, and the Results and
                        ' UploadDate columns are relabelled and hidden.
                        Case SU.Procedures.Search.UploadExpenses.ToString
                            ' The existence check keeps a repeat run from adding a second Total
                            ' column.
                            If Not .ColumnExists("Total") Then
                                .ColumnAdd("Total", "Total", True, ColumnStyle.Default, GetType(String), False, -1)
                            End If
                            ' As in the converted-distribution branch, grouping is set up only
                            ' when band 0 has no summaries, but here the summary is added before
                            ' the sorts. The rows then sort by Total, then Project_Xref, then
                            ' Reference_Number.
                            If .DisplayLayout.Bands(0).Summaries.Count = 0 Then
                                .GroupBySummariesInitialize()
                                .GroupBySummaryAdd(SU.Fields.BatchTransactionTotal.ToString)
                                .DisplayLayout.Bands(0).SortedColumns.Clear()
                                .SortedColumnsAdd("Total", 0, False, True)
                                .SortedColumnsAdd("Project_Xref", 0, False, True)
                                .SortedColumnsAdd("Reference_Number", 0, False, False)
                            End If
                            .ColumnCellDeactivation(SU.Fields.DoNotUpload.ToString, Activation.ActivateOnly, False, 0)
                            ' Filters are cleared before the single DoNotUpload condition is
                            ' added, so rows show only when DoNotUpload equals "False", compared
                            ' as the string "False".
                            .ColumnFiltersClear(0)
                            .ColumnFilterAdd(SU.Fields.DoNotUpload.ToString, 0, FilterComparisionOperator.Equals, "False", False)
                            ' Sets the checkbox style directly on the band's column rather than
                            ' through ColumnStyle; this indexer throws into the Catch if the
                            ' column is missing.
                            .DisplayLayout.Bands(0).Columns(SU.Fields.DoNotUpload.ToString).Style = ColumnStyle.CheckBox
                            .ColumnHeader(SU.Fields.DoNotUpload.ToString, "Don't Upload")
                            .ColumnHide("Results", True)
                            .ColumnHeader("Results", "Errors")
                            .ColumnHide(SU.Fields.UploadDate.ToString, True)
                            .ColumnHeader(SU.Fields.UploadDate.ToString, "Upload Date/Time")
                            ' Results is hidden with the header "Errors", but its text is still
                            ' set to red so error messages stand out whenever the column is shown.
                            .DisplayLayout.Bands(0).Columns("Results").CellAppearance.ForeColor = System.Drawing.Color.Red
                            ' The "#####0" format shows whole numbers with no decimals, e.g. 1234
                            ' gives "1234" and 0 gives "0"; the Payment_Number indexer throws into
                            ' the Catch if that column is missing.
                            .DisplayLayout.Bands(0).Columns("Payment_Number").Format = "#####0"
                        Case Else
                            ' Any table name not matched above gets the base class layout.
                            MyBase.SetControlProperties(suGrid1)
                    End Select
                End If
                ' Reached only when neither early exit was taken and no call above threw, so
                ' Initialized being True means the whole layout for this table was applied.
                .Initialized = True
            End With

        Catch ex As Exception
            ' Errors are logged only when the grid has a SasForm that is not closing. Otherwise
            ' the exception is dropped and the method returns quietly.
            If suGrid1.SasForm IsNot Nothing Then
                If Not suGrid1.SasForm.FormIsClosing Then
                    ' The method name for the log entry comes from reflection, so it reads
                    ' SetControlProperties with no hard-coded text.
                    LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
                End If
            End If
        End Try
    End Sub

End Class
