' Runs bank reconciliation for a general ledger batch across four tab pages: statement,
' transactions (a checks grid and a ledger-entries grid), check entry and adjustments. Running
' totals live in the module-level decimals: CheckTotals and TransactionTotals rebuild them from
' the grid tables, the grid AfterCellUpdate handlers adjust them one row at a time, and
' BalanceTotals combines them into a cleared balance and a difference from the statement. The
' adjustments tab has its own data control, dcAdjustments, which is wired the first time that tab
' is selected; the save, cancel, new, delete and navigation overrides send work to it while that
' tab is active. Clearing a check, importing, and saving or deleting an adjustment set
' mbolRefresh, and the next edit of the transactions tab then reloads the batch. Option Compare
' Text makes string comparisons here, including the tab-key Select Case tests, case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports JalnoRen.Interfaces
Imports JalnoRen.Business
Imports JalnoRen.SasControls
Imports NortaNix
Imports EVDEREL
Imports Infragistics.Win.UltraWinStatusBar
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinGrid

Public Class frmGlCheckReconciliation

    ''' <summary>
    ''' The cash balance comes from the batch's BatchTotals table and the statement balance from the
    ''' statement row's EndingBalance; BalanceTotals reads both.
    ''' </summary>
    Dim mdecCashBalance As Decimal = 0D, mdecStatementBalance As Decimal = 0D
    ''' <summary>
    ''' Cleared checks are split into void and non-void amounts, while the uncleared total includes
    ''' void checks as well.
    ''' </summary>
    Dim mdecChecksCleared As Decimal = 0D, mdecChecksUncleared As Decimal = 0D, mdecVoidChecksCleared As Decimal = 0D
    Dim mdecTransactionsCleared As Decimal = 0D, mdecTransactionsUncleared As Decimal = 0D
    ''' <summary>
    ''' mbolSelectAll mutes the per-cell grid handlers during bulk selection; mbolRefresh asks the
    ''' next transactions-tab edit to reload the batch.
    ''' </summary>
    Dim mbolSelectAll As Boolean = False, mbolRefresh As Boolean = False

    ''' <summary>
    ''' The adjustments tab page is not bound here; SelectedTabChanging binds it when it is first
    ''' selected.
    ''' </summary>
    Private Sub frmGlCheckReconciliation_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        SetBusinessLayer(Me.tpStatement, tpStatement.Tab.Key)
        SetBusinessLayer(Me.tpTransactions, tpTransactions.Tab.Key)
        SetBusinessLayer(Me.tpCheckEntry, tpCheckEntry.Tab.Key)

        TopControl = txtBatchDescription
        ' The batch search is limited to posted batches of this form's batch type.
        SearchParameters = New IDbDataParameter() { _
        New SqlParameter("@BatchType", CType(BatchType, NortaNix.SU.LookUpValues.BatchTypes).ToString), _
        New SqlParameter("@Posted", True) _
        }

        ' Each of these controls is given another control, or for the description a key control,
        ' as its validation information, so each lookup depends on the value chosen in the control
        ' named.
        Me.txtChartOfAccountKey.ValidationInformation = Me.txtCheckingAccountKey
        Me.txtTransactionDescription.ValidationInformation = Me.txtChartOfAccountKey
        Me.txtBankStatementDate.ValidationInformation = Me.txtMonth
    End Sub

    ''' <summary>
    ''' SearchAddIfEmpty is reset in Finally, so it is cleared even when the search throws.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            bolFormDataIsLoaded = FormDataIsLoaded
            MainSearch()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False, "")
            SearchAddIfEmpty = False
        End Try
    End Sub

    Protected Overrides Sub AddNewAdditional(ByVal e As DataEventArgs)
        ' The checking account can be picked for a new batch; EditAdditional locks it again once
        ' the statement tab is edited.
        txtCheckingAccountKey.Editable = True
        MyBase.AddNewAdditional(e)
    End Sub

    Protected Overrides Function DataChanged() As Boolean
        ' The adjustments tab keeps its change state in dcAdjustments rather than in the main data
        ' control, so both overloads read and write there while that tab is active.
        Select Case dcMainDataControl.DataGroup
            Case tpAdjustments.Tab.Key : Return dcAdjustments.DataIsChanged
            Case Else : Return MyBase.DataChanged()
        End Select
    End Function

    Protected Overrides Function DataChanged(ByVal Changed As Boolean) As Boolean
        Select Case dcMainDataControl.DataGroup
            Case tpAdjustments.Tab.Key
                dcAdjustments.DataIsChanged = Changed
                Return Changed
            Case Else : Return MyBase.DataChanged(Changed)
        End Select
    End Function

    ''' <summary>
    ''' Every record delete on this form removes the current adjustment, whatever tab is active. The
    ''' Delete tool is shown only on the adjustments tab (see SelectedTabChanged), and whole-batch
    ''' deletion goes through DeleteBatch.
    ''' </summary>
    Protected Overrides Sub RecordDelete()
        dcAdjustments.DataDelete()
    End Sub

    Protected Overrides Sub DeleteBatch(ByVal Ask As Boolean)
        Try
            ' A batch that was never saved has nothing to delete, so its entry is simply
            ' cancelled.
            If dcMainDataControl.DataIsNew Then
                RecordCancel()
            Else
                If (MessageBox.Show("Do you want to delete this batch?", NortaNix.SystemSettings.ApplicationTitle, _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes) Then

                    FormBusy(True, "Deleting batch...")
                    ' The change flag is cleared and the group is switched to the main group
                    ' before the base delete, so the base delete acts on the batch row rather than
                    ' on a tab's group and no pending edit is treated as unsaved.
                    dcMainDataControl.DataIsChanged = False
                    dcMainDataControl.DataGroup = dcMainDataControl.MainDataGroup
                    MyBase.RecordDelete()
                    FormClose(False)
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False, "")
        End Try
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        Dim dvChartOfAccounts As DataView

        Me.Text = "Check Reconciliation - " & EVDERELStrings.StringValue(dcMainDataControl.EditDataRow, SU.Fields.BatchDescription.ToString)
        ' Each tab page runs its own setup when its data group is put into edit.
        Select Case e.DataGroup

            Case Me.tpStatement.Tab.Key
                Me.txtCheckingAccountKey.Editable = False

            Case Me.tpTransactions.Tab.Key
                ' The flag is cleared before the find, so a nested edit raised by the reload does
                ' not trigger another reload.
                If mbolRefresh Then
                    mbolRefresh = False
                    dcMainDataControl.DataFind(EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.BatchKey.ToString))
                End If

                ' The order matters: BalanceTotals needs the statement balance, both check and
                ' transaction totals, and the cash balance, so all four are set before it runs.
                mdecStatementBalance = EVDERELNumbers.DecimalValue(e.SelectedDataRow, SU.Fields.EndingBalance.ToString)
                sbTotals.Panels("StatementBalance").Text = "Statement Balance: " & mdecStatementBalance.ToString("#,##0.00")
                CheckTotals()
                TransactionTotals()
                mdecCashBalance = EVDERELNumbers.DecimalValue(e.EditDataSet, SU.AdditionalSelectInfo.BatchTotals.ToString, "CashBalanceTotal")
                BalanceTotals()

            Case Me.tpCheckEntry.Tab.Key
                ' Check lookups are limited to the batch's checking account.
                Me.txtCheckKey.ValidationInformation = Me.txtCheckingAccountKey.PrimaryKeyValue

            Case Me.tpAdjustments.Tab.Key
                ' The chart of accounts search list is sorted by its key so the account lookup can
                ' search it.
                dvChartOfAccounts = New DataView
                dvChartOfAccounts.Table = dcMainDataControl.EditDataSet.Tables(SU.Tables.ChartOfAccounts.ToString)
                dvChartOfAccounts.Sort = SU.Fields.ChartOfAccountKey.ToString
                Me.txtChartOfAccountKey.SearchDataView = dvChartOfAccounts

                ' The batch key is used as the adjustments selection parameter, so only this
                ' batch's adjustments are listed, and a blank adjustment is started on each edit.
                dcAdjustments.BatchKey = EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.BatchKey.ToString)
                dcAdjustments.Parameters = New IDbDataParameter() { _
                        New SqlParameter("@BatchKey", dcAdjustments.BatchKey) _
                        }
                Me.txtChartOfAccountKey.Focus()
                dcAdjustments.DataNew()

        End Select
    End Sub

    Protected Overrides Function MaintSave( _
            ByVal bolAsk As Boolean, _
            ByVal CancelChangesOnNo As Boolean, _
            ByVal Clear As Boolean) As DialogResult
        Dim DialogResult As DialogResult

        ' Only the adjustments case and the Else case return explicitly. The check-entry case
        ' falls through to the end, so the function returns DialogResult.None (0). FileImport and
        ' ModuleSpecificOptions compare the result with Cancel, so they go on after a check-entry
        ' save.
        Select Case dcMainDataControl.DataGroup
            Case Me.tpCheckEntry.Tab.Key
                ' A check key the user typed but has not tabbed out of is validated now, which
                ' clears that check before the save continues.
                If Me.txtCheckKey.TextBoxText <> "" Then
                    Me.txtCheckKey.ValidateControl()
                End If
            Case Me.tpAdjustments.Tab.Key
                Try
                    DialogResult = SaveChangesQuestion(bolAsk, "Record Changed", "")
                    ' No with CancelChangesOnNo discards the adjustment edits. Any answer other
                    ' than Yes is then handed back unchanged, so Cancel stops the caller.
                    If DialogResult = DialogResult.No And CancelChangesOnNo Then
                        dcAdjustments.DataCancelChanges()
                    End If
                    If DialogResult <> DialogResult.Yes Then Return DialogResult
                    ' An adjustment that fails validation returns Cancel, so callers that test for
                    ' Cancel stop as well.
                    If dcAdjustments.DataValidate = False Then
                        StatusMessage("Data failed validation.", True)
                        Return DialogResult.Cancel
                    End If
                    Return dcAdjustments.DataSaveRow()
                Catch ex As Exception
                    LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
                    Return DialogResult.Cancel
                End Try
            Case Else
                Return MyBase.MaintSave(bolAsk, CancelChangesOnNo, Clear)
        End Select

    End Function

    Protected Overrides Sub RecordCancel()
        Select Case dcMainDataControl.DataGroup
            Case tpAdjustments.Tab.Key : dcAdjustments.DataCancelChanges()
            ' On the check-entry tab, cancel only empties the typed check key, because clearing a
            ' check is already committed when the key validates.
            Case tpCheckEntry.Tab.Key : Me.txtCheckKey.TextBoxText = ""
            Case Else : MyBase.RecordCancel()
        End Select
    End Sub

    Protected Overrides Sub RecordNew(ByVal ToolKey As String)
        ' New does something only on the adjustments and statement tabs. The statement case always
        ' passes the generic New key, even when it is called with the CloseBatch key from
        ' ModuleSpecificOptions.
        Select Case dcMainDataControl.DataGroup
            Case tpAdjustments.Tab.Key : dcAdjustments.DataNew()
            Case tpStatement.Tab.Key : MyBase.RecordNew(Tools.New.ToString)
        End Select
    End Sub

    Protected Overrides Sub FileImport(ByVal e As ToolClickEventArgs)
        ' Pending edits are saved first, and a Cancel answer stops the import.
        If MaintSave(True, True, False) = DialogResult.Cancel Then Return
        ' The import dialog receives the batch row, so a batch that was never saved cannot take
        ' imported checks.
        If dcMainDataControl.DataIsNew Then
            MessageBox.Show("You must create a reconciliation batch before importing cashed checks.", _
                NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return
        End If

        FileImport(e, False, False)
    End Sub

    Protected Overrides Sub FileImportExportOption(ByVal ParentControl As System.Windows.Forms.Control, _
            ByVal BusLayer As JalnoRen.Interfaces.IBusiness, ByVal FormText As String, _
            ByVal Import As Boolean, ByVal TableName As SU.Tables, ByVal ToolKey As String, _
            ByVal IdFieldName As SU.Fields)

        Dim dsImport As dsImport
        Dim frmSuFileImport As frmSuFileImport
        Dim bolIsImportable As Boolean
        Dim bolIncluded As Boolean
        Dim bolIdField As Boolean
        Dim ugceColumn As UltraGridColumn
        Dim etEditType As SasControls.EditTypes

        Try
            ' grdChecks is pointed at the CheckDetail table of the current edit dataset, so the
            ' column loop below can read its columns while another tab is active.
            If dcMainDataControl.DataGroup <> tpTransactions.Tab.Key Then
                grdChecks.DataView = New DataView(dcMainDataControl.EditDataSet.Tables(SU.Tables.CheckDetail.ToString))
            End If

            dsImport = New dsImport
            FileImportAdditionalValues(dsImport, ToolKey)

            dsImport.ImportSpecificationsAddRow(FormKey, Import, FormText, TableName.ToString)

            ' Only known columns become import fields. CheckKey is the numeric id field and is not
            ' importable; CheckAmount and ClearedOnDate are listed but not importable; the
            ' descriptive columns are importable; all other columns are skipped.
            For Each ugceColumn In Me.grdChecks.DisplayLayout.Bands(0).Columns

                bolIdField = False
                bolIsImportable = True
                bolIncluded = False
                ' The edit type is reset for each column so a value from the previous column is
                ' not carried over.
                etEditType = Nothing

                Select Case ugceColumn.Key
                    Case SU.Fields.CheckKey.ToString
                        bolIsImportable = False
                        bolIdField = True
                        etEditType = SasControls.EditTypes.Numeric
                        bolIncluded = True

                    Case SU.Fields.CheckAmount.ToString, SU.Fields.ClearedOnDate.ToString
                        bolIsImportable = False
                        bolIncluded = True

                    Case SU.Fields.CheckDate.ToString, SU.Fields.EntityName.ToString, SU.Fields.Memo.ToString, _
                         SU.Fields.InvoiceNumber.ToString, SU.Fields.PayeeName.ToString, SU.Fields.CheckNumber.ToString
                        bolIncluded = True

                    Case Else
                        Continue For
                End Select

                If bolIncluded Then

                    ' Any Date-typed column is given the Date edit type, whichever case included
                    ' it.
                    If ugceColumn.DataType Is GetType(Date) Then
                        etEditType = SasControls.EditTypes.Date
                    End If

                    dsImport.ImportSpecificationFieldsAddRow(bolIdField, _
                                SU.Tables.CheckDetail.ToString, ugceColumn.Key, ugceColumn.Key, _
                                ugceColumn.Header.Caption, "grdChecks", _
                                etEditType, _
                                ugceColumn.Header.VisiblePosition, 0, _
                                "", bolIsImportable)
                End If
            Next

            ' The import dialog is modal. FileImportComplete runs after it is closed and disposed,
            ' so the refresh sees the imported rows.
            frmSuFileImport = New GUI.frmSuFileImport
            frmSuFileImport.BusLayer = BusLayer
            frmSuFileImport.Module = [Module]
            frmSuFileImport.FormText = FormText
            frmSuFileImport.SelectParameters = FileImportParameters(Import, TableName)
            frmSuFileImport.BatchDataRow = dcMainDataControl.EditDataRow
            frmSuFileImport.ImportDataset = dsImport
            frmSuFileImport.EmptyDataSet = Me.BusLayer.GetDataSet(SU.Procedures.Select.GeneralLedgerToolbarButtonClick.ToString)
            SubFormPermission(frmSuFileImport)
            frmSuFileImport.ShowDialog(Me)
            frmSuFileImport.Dispose()
            FileImportComplete()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub FileImportComplete()
        ' On the transactions tab the batch reloads at once. From any other tab the reload waits,
        ' through mbolRefresh, until the transactions tab is next edited.
        If dcMainDataControl.DataGroup = tpTransactions.Tab.Key Then
            dcMainDataControl.DataFind(CInt(dcMainDataControl.EditDataRow(SU.Fields.BatchKey.ToString)))
        Else
            mbolRefresh = True
        End If
    End Sub

    Protected Overrides Sub ModuleSpecificOptions(ByVal e As ToolClickEventArgs)
        ' Pending edits are saved first, and Cancel stops the tool.
        If MaintSave(True, True, False) = DialogResult.Cancel Then Return

        Select Case e.Tool.Key
            Case Tools.CloseBatch.ToString
                If dcMainDataControl.DataIsNew Then Return

                ' The batch row is marked posted in the main group and saved without asking. If
                ' the save does not return Yes, the original value, which may be DBNull, is put
                ' back so the row is not left marked posted.
                dcMainDataControl.DataGroup = dcMainDataControl.MainDataGroup
                Dim objPosted As Object = dcMainDataControl.EditDataRow(SU.Fields.BatchPosted.ToString)
                dcMainDataControl.EditDataRow(SU.Fields.BatchPosted.ToString) = True
                If DataSave(False) = DialogResult.Yes Then
                    RecordNew(e.Tool.Key)
                    FormClose(False)
                Else
                    dcMainDataControl.EditDataRow(SU.Fields.BatchPosted.ToString) = objPosted
                End If
        End Select

    End Sub

    Protected Overrides Sub Navigation(ByVal ToolKey As String, ByVal DoBeforeMenuClickFunctions As Boolean)
        Select Case dcMainDataControl.DataGroup
            ' On the adjustments tab, navigation steps through grdAdjustments and dcAdjustments,
            ' and focus returns to the account key.
            Case Me.tpAdjustments.Tab.Key
                Navigation(ToolKey, Me.grdAdjustments, Nothing, Me.dcAdjustments)
                Me.txtChartOfAccountKey.Focus()
            Case Else
                MyBase.Navigation(ToolKey, DoBeforeMenuClickFunctions)
        End Select
    End Sub

#Region " Click events for Select All and Unselect All "

    Private Sub btnUnselectAllChecks_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUnselectAllChecks.Click
        SelectAllChecks(False)
    End Sub

    Private Sub btnSelectAllChecks_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelectAllChecks.Click
        SelectAllChecks(True)
    End Sub

    ''' <summary>
    ''' mbolSelectAll stops the CellChange and AfterCellUpdate handlers from committing rows and
    ''' adjusting totals one row at a time. The totals are rebuilt once from the table in Finally,
    ''' so they are correct even if the bulk change throws.
    ''' </summary>
    Private Sub SelectAllChecks(ByVal bolSelect As Boolean)
        Try
            mbolSelectAll = True
            FormBusy(True, "Processing...")
            grdChecks.SelectUnselectAll("Selected", bolSelect, True, True, True)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            CheckTotals()
            BalanceTotals()
            FormBusy(False, "")
            mbolSelectAll = False
        End Try
    End Sub

    Private Sub btnUnselectAllTransactions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUnselectAllTransactions.Click
        SelectAllTransactions(False)
    End Sub

    Private Sub btnSelectAllTransactions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelectAllTransactions.Click
        SelectAllTransactions(True)
    End Sub

    ''' <summary>
    ''' Works like SelectAllChecks for the ledger-entries grid, rebuilding the transaction totals
    ''' instead of the check totals.
    ''' </summary>
    Private Sub SelectAllTransactions(ByVal bolSelect As Boolean)
        Try
            mbolSelectAll = True
            FormBusy(True, "Processing...")
            grdTransactions.SelectUnselectAll("Selected", bolSelect, True, True, True)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            TransactionTotals()
            BalanceTotals()
            FormBusy(False, "")
            mbolSelectAll = False
        End Try
    End Sub

#End Region

#Region " Grid events for Checks and General Ledger entries "

    ''' <summary>
    ''' Adjusts the check totals by one row's amount instead of summing the table again. Example:
    ''' marking a non-void 250.00 check lowers Uncleared by 250.00 and raises Cleared by 250.00; a
    ''' void check moves the 250.00 into Void Cleared instead.
    ''' </summary>
    Private Sub grdChecks_AfterCellUpdate(ByVal sender As Object, ByVal e As CellEventArgs) Handles grdChecks.AfterCellUpdate
        Dim bolVoidCheck As Boolean
        Dim decAmount As Decimal

        Try
            If mbolSelectAll Then Return

            ' The new boolean value of the changed cell decides the direction of the adjustment,
            ' and unmarking reverses exactly the same amounts.
            If e.Cell.DataChanged Then
                bolVoidCheck = CBool(e.Cell.Row.Cells(SU.Fields.VoidFlag.ToString).Value)
                decAmount = EVDERELNumbers.DecimalValue(e.Cell.Row.Cells(SU.Fields.CheckAmount.ToString).Value)

                If CBool(e.Cell.Value) Then
                    mdecChecksUncleared -= decAmount
                    If bolVoidCheck Then
                        mdecVoidChecksCleared += decAmount
                    Else
                        mdecChecksCleared += decAmount
                    End If
                Else
                    mdecChecksUncleared += decAmount
                    If bolVoidCheck Then
                        mdecVoidChecksCleared -= decAmount
                    Else
                        mdecChecksCleared -= decAmount
                    End If
                End If
                Me.sbCheckTotals.Panels("Cleared").Text = "Cleared " & mdecChecksCleared.ToString("#,##0.00")
                Me.sbCheckTotals.Panels("VoidCleared").Text = "Void Cleared " & mdecVoidChecksCleared.ToString("#,##0.00")
                Me.sbCheckTotals.Panels("Uncleared").Text = "Uncleared " & mdecChecksUncleared.ToString("#,##0.00")
                BalanceTotals()
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub grdChecks_CellChange(ByVal sender As Object, ByVal e As CellEventArgs) Handles grdChecks.CellChange
        If mbolSelectAll Then Return
        ' The row is committed on every cell change, so AfterCellUpdate runs and the totals move
        ' as soon as a box is clicked, not when the row is left.
        e.Cell.Row.Update()
    End Sub

    ''' <summary>
    ''' Same bookkeeping as for checks, without a void split. A null NetAmount makes CDec throw; the
    ''' error is logged and the totals stay as they were.
    ''' </summary>
    Private Sub grdTransactions_AfterCellUpdate(ByVal sender As Object, ByVal e As CellEventArgs) Handles grdTransactions.AfterCellUpdate
        Dim decAmount As Decimal

        Try
            If mbolSelectAll Then Return

            If e.Cell.DataChanged Then
                decAmount = CDec(e.Cell.Row.Cells(SU.Fields.NetAmount.ToString).Value)
                ' Example: marking an entry of 300.00 raises Cleared by 300.00 and lowers
                ' Uncleared by 300.00.
                If CBool(e.Cell.Value) Then
                    mdecTransactionsCleared += decAmount
                    mdecTransactionsUncleared -= decAmount
                Else
                    mdecTransactionsCleared -= decAmount
                    mdecTransactionsUncleared += decAmount
                End If
                sbGlTotals.Panels("Cleared").Text = "Cleared: " & mdecTransactionsCleared.ToString("#,##0.00")
                sbGlTotals.Panels("Uncleared").Text = "Uncleared: " & mdecTransactionsUncleared.ToString("#,##0.00")
                BalanceTotals()
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub grdTransactions_CellChange(ByVal sender As Object, ByVal e As CellEventArgs) Handles grdTransactions.CellChange
        If mbolSelectAll Then Return
        e.Cell.Row.Update()
    End Sub

#End Region

#Region " SetRecordOptions "

    ''' <summary>
    ''' Visible controls Delete, SaveAndClear and the navigation toolbar; SaveAndCancel controls
    ''' Save and Cancel. SelectedTabChanged picks the pair for each tab.
    ''' </summary>
    Private Sub SetRecordOptions(ByVal Visible As Boolean, ByVal SaveAndCancel As Boolean)
        barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = Visible
        barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = Visible
        barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = Visible
        barMenu.Tools(Tools.Save.ToString).SharedProps.Visible = SaveAndCancel
        barMenu.Tools(Tools.Cancel.ToString).SharedProps.Visible = SaveAndCancel
    End Sub

#End Region

#Region " Control Events "

    Private Sub txtCheckNumber_TextBoxKeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCheckKey.TextBoxKeyUp
        ' Tab validates the typed check key at once, so checks can be cleared one after another
        ' from the keyboard.
        If e.KeyCode = Windows.Forms.Keys.Tab Then
            If Me.txtCheckKey.TextBoxText <> "" Then
                Me.txtCheckKey.ValidateControl()
            End If
        End If
    End Sub

    Private Sub txtCheckNumber_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtCheckKey.TextBoxValidated
        Dim dr As DataRow
        Dim wResults As UpdateResults
        Dim strMessage As String
        Try
            ' Only a check found in the search is cleared; other validation results do nothing
            ' here.
            If e.ValidateCode = ValidationCodes.FoundInSearch Then
                dr = Me.txtCheckKey.SearchDataRow
                ' The message is built before the update. For example, key 1042 with an amount of
                ' 150 gives "Check 1042 is cleared for $150.00".
                strMessage = "Check " & Me.txtCheckKey.TextBoxText & " is cleared for " & EVDERELNumbers.DecimalValue(dr, SU.Fields.CheckAmount.ToString).ToString("$#,##0.00")
                ' The check row is stamped with this batch's key and with the batch date as its
                ' cleared date before ClearCheck stores it.
                dr(SU.Fields.GeneralLedgerBatchKey.ToString) = dcMainDataControl.EditDataRow(SU.Fields.BatchKey.ToString)
                dr(SU.Fields.ClearedOnDate.ToString) = dcMainDataControl.EditDataRow(SU.Fields.BatchDate.ToString)
                With CType(BusLayer, Business.GeneralLedger)
                    wResults = .ClearCheck(dr)
                    ' On success the batch is flagged for reload and the key box is emptied for
                    ' the next check. On failure the typed key is kept and the result message is
                    ' shown.
                    If wResults.ErrorNumber = 0 Then
                        mbolRefresh = True
                        MyBase.StatusMessage(strMessage)
                        Me.txtCheckKey.TextBoxText = ""
                    Else
                        MyBase.StatusMessage("Error updating check.", True, wResults.ResultMessage)
                    End If
                End With
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txtMonth_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtMonth.TextBoxValidated
        ' The statement date uses txtMonth as its validation information, so after the month
        ' validates, a statement date that still reports IsValid is given the Fine code.
        If Me.txtBankStatementDate.IsValid Then Me.txtBankStatementDate.ValidCode = ValidationCodes.Fine
    End Sub

#End Region

#Region " Totals Functions "

    Private Sub BalanceTotals()
        Dim decClearedBalance As Decimal

        Try
            ' Example: cash 10,000.00 plus uncleared checks 1,200.00 minus uncleared entries
            ' 300.00 gives a cleared balance of 10,900.00. Against a statement of 10,850.00 the
            ' difference is -50.00, and 0.00 means the two balances agree.
            decClearedBalance = mdecCashBalance + mdecChecksUncleared - mdecTransactionsUncleared
            sbTotals.Panels("ClearedBalance").Text = "Cleared Balance: " & decClearedBalance.ToString("#,##0.00")
            sbTotals.Panels("Difference").Text = "Difference: " & (mdecStatementBalance - decClearedBalance).ToString("#,##0.00")

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' PrintFlag is the cleared marker in these filters. The totals are taken over the grid view's
    ''' whole underlying table, so rows hidden by the view's own filter are still counted.
    ''' </summary>
    Private Sub CheckTotals()
        Try
            mdecChecksCleared = _
                EVDERELData.DataTableTotal(grdChecks.DataView.Table, _
                    SU.Fields.PrintFlag.ToString & "=True And " & SU.Fields.VoidFlag.ToString & "=False ", SU.Fields.CheckAmount.ToString)
            sbCheckTotals.Panels("Cleared").Text = "Cleared: " & mdecChecksCleared.ToString("#,##0.00")

            mdecVoidChecksCleared = _
                EVDERELData.DataTableTotal(grdChecks.DataView.Table, _
                    SU.Fields.PrintFlag.ToString & "=True And " & SU.Fields.VoidFlag.ToString & "=True ", SU.Fields.CheckAmount.ToString)
            sbCheckTotals.Panels("VoidCleared").Text = "Void Cleared: " & mdecVoidChecksCleared.ToString("#,##0.00")

            mdecChecksUncleared = _
                EVDERELData.DataTableTotal(grdChecks.DataView.Table, _
                    SU.Fields.PrintFlag.ToString & "=False ", SU.Fields.CheckAmount.ToString)
            sbCheckTotals.Panels("Uncleared").Text = "Uncleared: " & mdecChecksUncleared.ToString("#,##0.00")
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The transaction totals use the same PrintFlag filters over NetAmount, with no void split.
    ''' </summary>
    Private Sub TransactionTotals()
        Try
            mdecTransactionsCleared = _
                EVDERELData.DataTableTotal(grdTransactions.DataView.Table, _
                    SU.Fields.PrintFlag.ToString & "=True ", SU.Fields.NetAmount.ToString)
            sbGlTotals.Panels("Cleared").Text = "Cleared: " & mdecTransactionsCleared.ToString("#,##0.00")

            mdecTransactionsUncleared = _
                EVDERELData.DataTableTotal(grdTransactions.DataView.Table, _
                    SU.Fields.PrintFlag.ToString & "=False ", SU.Fields.NetAmount.ToString)
            sbGlTotals.Panels("Uncleared").Text = "Uncleared: " & mdecTransactionsUncleared.ToString("#,##0.00")
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region " Adjustment events "

    Private Sub grdAdjustments_SearchSelected(ByVal Sender As Object, ByVal e As GridEventArgs) Handles grdAdjustments.SearchSelected
        Try
            ' Skipped in the designer, where there is no data to find.
            If Me.DesignMode Then Return
            dcAdjustments.DataFind(e.Row)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' After an adjustment is deleted, the search list is refreshed and the batch is flagged to
    ''' reload on the next transactions-tab edit.
    ''' </summary>
    Private Sub dcAdjustments_DeleteDone(ByVal Sender As Object, ByVal e As UpdateEventArgs) Handles dcAdjustments.DeleteDone
        Try
            mbolRefresh = True
            dcAdjustments.SearchDataViewRefresh()
            DeleteDone(e)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Only added adjustments get a period end date; edits to existing adjustments keep the stored
    ''' one.
    ''' </summary>
    Private Sub dcAdjustments_SaveAdditional(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcAdjustments.SaveAdditional
        Dim dr As DataRow

        Select Case e.Selection
            Case SearchSelection.Add, SearchSelection.AddAndFind
                dr = e.SelectedDataRow
                ' Set only when an adjustment is added: the period end is EVDERELDates.EndOfMonth of
                ' the processing month.
                dr(SU.Fields.PostedToPeriodEndDate.ToString) = EVDERELDates.EndOfMonth(txtMonth.DateValue)
        End Select
    End Sub

    ''' <summary>
    ''' After an adjustment is saved, the result is reported, the search list is refreshed, and the
    ''' batch is flagged to reload on the next transactions-tab edit.
    ''' </summary>
    Private Sub dcAdjustments_SaveDone(ByVal Sender As Object, ByVal e As UpdateEventArgs) Handles dcAdjustments.SaveDone
        SaveDone(e.ErrorNumber, e.Message, e.ErrorDetail)
        dcAdjustments.SearchDataViewRefresh()
        mbolRefresh = True
    End Sub

#End Region

#Region " Form Print Settings "

    Protected Overrides Sub ReportParametersSet(ByRef ReportDefaults As NortaNix.ReportDefaults)
        Try
            MyBase.ReportParametersSet(ReportDefaults)
            ' The batch description is added as a string parameter after the base parameters.
            ReportDefaults.SetValues(SU.RwParameterTypes.String, Me.txtBatchDescription.TextBoxText)
        Catch ex As Exception
        End Try
    End Sub

#End Region

    Protected Overrides Sub PrintGrid()
        ' The transactions tab prints both grids together and the adjustments tab prints its grid.
        ' Other tabs print nothing, which matches the PrintGrid tool being hidden there.
        Select Case tcReconciliation.ActiveTab.Key
            Case Me.tpTransactions.Tab.Key
                PrintGrid(New SasControls.SuGrid() {grdChecks, grdTransactions})
            Case Me.tpAdjustments.Tab.Key
                PrintGrid(New SasControls.SuGrid() {grdAdjustments})
        End Select
    End Sub

    Protected Overrides Sub SelectedTabChanging(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs)
        Try
            Select Case e.Tab.Key
                Case Me.tpAdjustments.Tab.Key
                    ' The adjustments control gets the form's business layer once, on the first
                    ' selection of the tab; a non-null BusLayer marks it as already wired.
                    ' InDataEditEvents is set to True around the binding call.
                    If dcAdjustments.BusLayer Is Nothing Then
                        dcAdjustments.BusLayer = Me.BusLayer
                        dcAdjustments.OwnerName = Me.Name
                        dcAdjustments.InDataEditEvents = True
                        SetBusinessLayer(Me.tpAdjustments, dcAdjustments.DataGroup)
                        dcAdjustments.InDataEditEvents = False
                    End If
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
        ' The base handler runs even if the wiring above failed and was logged.
        MyBase.SelectedTabChanging(sender, e)
    End Sub

    Protected Overrides Sub SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs)
        ' Pending window messages are processed before the toolbar changes for the new tab. Only
        ' the adjustments tab shows Delete and navigation, check entry hides Save and Cancel too,
        ' and PrintGrid is shown only for adjustments and transactions.
        System.Windows.Forms.Application.DoEvents()
        Select Case e.Tab.Key
            Case Me.tpAdjustments.Tab.Key
                SetRecordOptions(True, True)
                barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
            Case Me.tpStatement.Tab.Key
                SetRecordOptions(False, True)
                barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = False
            Case Me.tpTransactions.Tab.Key
                SetRecordOptions(False, True)
                barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
            Case Me.tpCheckEntry.Tab.Key
                SetRecordOptions(False, False)
                barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = False
        End Select
    End Sub

End Class
