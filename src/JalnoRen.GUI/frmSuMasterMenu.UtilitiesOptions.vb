' Handles a click on one of the Utilities toolbar tools by matching the tool's Key against the
' Tools names and running that utility. Utilities are done in one of four ways: opening a
' maintenance form, asking for confirmation before calling one stored procedure through _BusLayer,
' letting the user pick a batch or fiscal year in a search screen and then calling a stored
' procedure, or handing off to a helper such as GetUpdate. Form branches only build and set up the
' local form f, which the shared ShowForm call after the Select shows. The Finally block always
' clears any busy state that FormBusy(True) set in a stored-procedure branch. Option Compare Text
' makes every string comparison here case-insensitive, including the Select on Tool.Key and the
' tag tests.
Option Compare Text
Imports NortaNix

Partial Public Class frmSuMasterMenu
    Inherits frmMenuParent

#Region " Protected Methods "

    ''' <summary>
    ''' f stays Nothing unless a branch creates a form that still needs to be shown, so leaving it
    ''' Nothing is how a branch shows nothing at the end.
    ''' </summary>
    Protected Overrides Sub UtilitiesOpts(ByVal Tool As Infragistics.Win.UltraWinToolbars.ToolBase)
        Try
            Dim f As frmMaint = Nothing

            ' Under Option Compare Text a key that differs only in letter case from a Tools name
            ' still matches its Case.
            Select Case Tool.Key
                Case Tools.AccrualOutstandingPurchaseOrders.ToString
                    ' Builds a custom OK/Cancel dialog with a 10-character entry box that asks for
                    ' the processing month to accrue.
                    Dim bd As New SasControls.suCustomDialog2
                    bd.FormMessage = ""
                    Dim ao() As String = {"OK", "Cancel"}, sEntry As String = ""
                    bd.AcceptButtonText = "OK"
                    bd.CancelButtonText = "Cancel"
                    bd.FormButtons = ao
                    bd.FormText = "Accrual Outstanding Purchase Orders"
                    bd.EntryShow = True
                    bd.EntryMaxLen = 10
                    bd.EntryLabelText = "Processing Month to Fix"
                    ' The dialog is shown again only while the converted entry is empty. Cancel or
                    ' a blank entry returns right away, and any non-empty conversion ends the loop
                    ' after one attempt, whether or not it is a valid date.
                    While sEntry = ""
                        bd.ShowDialog()
                        Dim sver As String = bd.OptionSelected
                        If sver = "Cancel" Or bd.EntryTextBoxText = "" Then
                            Return
                        End If
                        ' The typed month goes through DateAddFiscalSlashes, and IsDate then tests
                        ' the result before it is passed to the stored procedure as a date.
                        sEntry = EVDEREL.EVDERELDates.DateAddFiscalSlashes(bd.EntryTextBoxText)
                        If EVDEREL.EVDERELDates.IsDate(sEntry) Then
                            ' Parameter names are built as "@" plus the field's ToString. CDate
                            ' turns the checked string into the date value the PoAccrue procedure
                            ' receives along with the current user key.
                            Dim par() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@" & SU.Fields.CurrentProcessingDate.ToString, CDate(sEntry)), New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                            Dim r As NortaNix.UpdateResults = _BusLayer.ExecuteStoredProcedure(SU.Procedures.Process.PoAccrue.ToString, par)
                            ' An ErrorNumber of 0 from UpdateResults means success. Any other
                            ' value shows the procedure's ResultMessage through StatusMessage as
                            ' an error.
                            If r.ErrorNumber = 0 Then
                                StatusMessage("Outstanding purchase orders posted to balance sheet: " & sEntry)
                            Else
                                StatusMessage("Error accruing outstanding purchase orders.", True, r.ResultMessage)
                            End If
                        Else
                            StatusMessage("Invalid Entry: " & bd.EntryTextBoxText, True, "")
                        End If
                    End While

                Case Tools.ChangeVoidCheckMonth.ToString
                    ' The tool's Tag picks the module. For example, a Tag of "AP" matches
                    ' Modules.Ap.ToString whatever the case, which selects the AP form. Any other
                    ' tag leaves f Nothing, so nothing opens.
                    Dim tag As String = EVDEREL.EVDERELStrings.ToString(Tool.InstanceProps.Tag)
                    If tag = SU.LookUpValues.Modules.Ap.ToString Then
                        f = New frmApChangeVoidCheckMonth
                    ElseIf tag = SU.LookUpValues.Modules.Pr.ToString Then
                        f = New frmPrChangeVoidCheckMonth
                    End If
                    If Not f Is Nothing Then
                        f.FormPermission = SU.LookUpValues.PermissionTypes.Allow
                    End If
                Case Tools.CheckingAccountChange.ToString
                    ' A new form is created only when ShowLoadedForm returns False for that form
                    ' name. This is the pattern most branches below follow.
                    If Not ShowLoadedForm(SU.Forms.frmPrChangeCheckingAccount.ToString) Then
                        f = New frmPrChangeCheckingAccount
                        f.FormPermission = SU.LookUpValues.PermissionTypes.Allow
                    End If
                Case Tools.CheckForUpdates.ToString
                    GetUpdate()
                Case Tools.ChangeProcessingMonth.ToString
                    ' The batch change-month form is told its module from the tool's Tag, and only
                    ' the four module tags checked here are accepted.
                    If Not ShowLoadedForm(SU.Forms.frmSuBatchChangeMonth.ToString) Then
                        f = New frmSuBatchChangeMonth
                        f.FormPermission = SU.LookUpValues.PermissionTypes.Allow
                        Dim tag As String = EVDEREL.EVDERELStrings.ToString(Tool.InstanceProps.Tag)
                        If tag = SU.LookUpValues.Modules.Ap.ToString Then
                            CType(f, frmSuBatchChangeMonth).Module = SU.LookUpValues.Modules.Ap
                        ElseIf tag = SU.LookUpValues.Modules.Fa.ToString Then
                            CType(f, frmSuBatchChangeMonth).Module = SU.LookUpValues.Modules.Fa
                        ElseIf tag = SU.LookUpValues.Modules.Gl.ToString Then
                            CType(f, frmSuBatchChangeMonth).Module = SU.LookUpValues.Modules.Gl
                        ElseIf tag = SU.LookUpValues.Modules.Pr.ToString Then
                            CType(f, frmSuBatchChangeMonth).Module = SU.LookUpValues.Modules.Pr
                        Else
                            ' For an unrecognised tag this Return skips the ShowForm call at the
                            ' end, so the form just created is never shown. The Finally block
                            ' still runs.
                            Return
                        End If
                    End If
                Case Tools.DatabaseUtilities.ToString
                    ' The user must confirm first, and answering No leaves the application as it
                    ' is.
                    If MessageBox.Show("Do you want to close the School Accounting System and start the Database Utilities menu?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                        Exit Sub
                    End If
                    ' CloseAllFormsCancel returning True stops the switch, so the Database
                    ' Utilities menu starts only after every open form has been closed.
                    If CloseAllFormsCancel() Then Exit Sub
                    DatabaseUtilities("utilities")
                Case Tools.DeductionCrossRef.ToString
                    If Not ShowLoadedForm(SU.Forms.frmPrXref.ToString) Then
                        f = New frmPrXref()
                        f.FormPermission = GetFormPermission(SU.Forms.PrDeductionCrossRef, SU.LookUpValues.Modules.Pr, SU.FormTypes.Form)
                    End If
                Case Tools.DeleteBatch.ToString
                    Dim bkdr As DataRow = Nothing
                    ' Lists only posted Fixed Asset batches (BatchType "DELETE", Posted 1) keyed
                    ' by BatchKey. The chosen row comes back in bkdr for the delete step.
                    Select Case SearchScreen(SU.Procedures.Search.FaBatchSearch.ToString, "Fixed Asset Batches Search", True, SU.Fields.BatchKey, New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@BatchTypeLkUpKey", DBNull.Value), New SqlClient.SqlParameter("@BatchType", "DELETE"), New SqlClient.SqlParameter("@Posted", 1)}, Nothing, Nothing, bkdr)
                        Case SearchSelection.NoRecordsFound
                            MessageBox.Show("There are no batches to delete.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Case SearchSelection.Canceled
                            Exit Sub
                        Case Else
                            ' Any result other than no-records or cancel still does nothing unless
                            ' a row came back, and the delete then needs a second Yes naming the
                            ' batch number.
                            If Not bkdr Is Nothing Then
                                If MessageBox.Show("Do you want to delete """ & bkdr(SU.Fields.BatchNumber.ToString).ToString & """?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo) = DialogResult.Yes Then
                                    FormBusy(True, "Deleting batch...")
                                    ' The selected row's BatchKey and the current user key are the
                                    ' only inputs to the FixedAsset delete procedure.
                                    Dim r As NortaNix.UpdateResults = _BusLayer.ExecuteStoredProcedure(SU.Procedures.Delete.FixedAsset.ToString, New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@" & SU.Fields.BatchKey.ToString, bkdr(SU.Fields.BatchKey.ToString)), New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)})
                                    If r.ErrorNumber = 0 Then
                                        StatusMessage("Batch is deleted.")
                                    Else
                                        StatusMessage("Error deleting batch.", True, r.ResultMessage)
                                    End If
                                End If
                            End If
                    End Select
                Case Tools.EmployeeBeginningBalances.ToString
                    If Not ShowLoadedForm(SU.Forms.PrEmployeeBeginningBalances.ToString) Then
                        f = New frmPrEmployeeBeginningBalances()
                        f.FormPermission = GetFormPermission(SU.Forms.PrEmployeeBeginningBalances, SU.LookUpValues.Modules.Pr, SU.FormTypes.Form)
                    End If
                Case Tools.FixFiscalYearBeginningBalances.ToString
                    Dim fdr As DataRow = Nothing
                    ' Picks a fund fiscal year. A cancel falls into Case Else, but then fdr is
                    ' Nothing and nothing runs.
                    Select Case SearchScreen(SU.Procedures.Search.GlBeginningBalancesFiscal.ToString, "Fund Fiscal Years Search", True, SU.Fields.FundFiscalYearKey, Nothing, Nothing, Nothing, fdr)
                        Case SearchSelection.NoRecordsFound
                            MessageBox.Show("There are no fiscal years to fix.")
                        Case Else
                            If Not fdr Is Nothing Then
                                FormBusy(True, "Fixing fiscal year beginning balances...")
                                ' The procedure's FundKey parameter is filled from the row's Fund
                                ' column, and FiscalYear comes from the same row.
                                Dim r As NortaNix.UpdateResults = _BusLayer.ExecuteStoredProcedure(SU.Procedures.Process.FiscalYearBeginningBalancesFix.ToString, New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@" & SU.Fields.FundKey.ToString, fdr(SU.Fields.Fund.ToString)), New SqlClient.SqlParameter("@" & SU.Fields.FiscalYear.ToString, fdr(SU.Fields.FiscalYear.ToString)), New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)})
                                If r.ErrorNumber = 0 Then
                                    StatusMessage("Fiscal year beginning balances are fixed.")
                                Else
                                    StatusMessage("Error fixing fiscal year beginning balances.", True, r.ResultMessage)
                                End If
                            End If
                    End Select
                Case Tools.FixGAAPBeginningBalances.ToString
                    Dim fdr As DataRow = Nothing
                    ' Uses the same fiscal-year search and parameter mapping as the fiscal-year
                    ' fix above but calls the GAAP beginning-balance procedure instead.
                    Select Case SearchScreen(SU.Procedures.Search.GlBeginningBalancesFiscal.ToString, "Fund Fiscal Years Search", True, SU.Fields.FundFiscalYearKey, Nothing, Nothing, Nothing, fdr)
                        Case SearchSelection.NoRecordsFound
                            MessageBox.Show("There are no fiscal years to fix.")
                        Case Else
                            If Not fdr Is Nothing Then
                                FormBusy(True, "Fixing GAAP beginning balances...")
                                Dim r As NortaNix.UpdateResults = _BusLayer.ExecuteStoredProcedure(SU.Procedures.Process.GAAPBeginningBalancesFix.ToString, New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@" & SU.Fields.FundKey.ToString, fdr(SU.Fields.Fund.ToString)), New SqlClient.SqlParameter("@" & SU.Fields.FiscalYear.ToString, fdr(SU.Fields.FiscalYear.ToString)), New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)})
                                If r.ErrorNumber = 0 Then
                                    StatusMessage("GAAP beginning balances are fixed.")
                                Else
                                    StatusMessage("Error fixing GAAP beginning balances.", True, r.ResultMessage)
                                End If
                            End If
                    End Select
                Case Tools.GeneralLedgerBeginningBalances.ToString
                    ' A new batch form opens only if neither the batch form nor the detail form is
                    ' already loaded. AndAlso skips the second check once the first finds a loaded
                    ' form.
                    If Not ShowLoadedForm(SU.Forms.GlBeginningBalancesBatch.ToString) AndAlso Not ShowLoadedForm(SU.Forms.GlBeginningBalances.ToString) Then
                        f = New frmGlBeginningBalancesBatch()
                        f.FormPermission = GetFormPermission(SU.Forms.GlBeginningBalancesBatch, SU.LookUpValues.Modules.Gl, SU.FormTypes.Form)
                    End If
                Case Tools.GeneralLedgerGAAPBeginningBalances.ToString
                    ' Uses the same two-form check as the general ledger beginning balances,
                    ' applied to the GAAP batch and detail forms.
                    If Not ShowLoadedForm(SU.Forms.GlGaapBeginningBalanceBatch.ToString) AndAlso Not ShowLoadedForm(SU.Forms.GlGaapBeginningBalances.ToString) Then
                        f = New frmGlGaapBeginningBalancesBatch()
                        f.FormPermission = GetFormPermission(SU.Forms.GlGaapBeginningBalanceBatch, SU.LookUpValues.Modules.Gl, SU.FormTypes.Form)
                    End If
                Case Tools.ImportReports.ToString
                    ' The import form is shown modally right here, with its own error handler so
                    ' that a failure is logged without leaving this branch.
                    Try
                        If Not ShowLoadedForm(SU.Forms.frmRwReportImport.ToString) Then
                            f = New frmRwReportImport()
                        End If
                        If Not f Is Nothing Then
                            f.FormPermission = SU.LookUpValues.PermissionTypes.Allow
                            f.ShowDialog(Me)
                        End If
                        ' Clearing f stops the shared ShowForm call at the end from showing the
                        ' form a second time after the modal dialog closes.
                        f = Nothing
                    Catch ex As Exception
                        LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
                    End Try
                Case Tools.PurgeData.ToString
                    If Not ShowLoadedForm(SU.Forms.SuPurge.ToString) Then
                        ' For customers with the Web Link module, purging is blocked until the Web
                        ' Link option that prevents new logins is turned on.
                        If SystemSettings.CustomerHasModule(SU.LookUpValues.Modules.WL.ToString, False) AndAlso Not EVDEREL.EVDERELMisc.ToBoolean(_BusLayer.SystemDataRead(SU.SystemFields.WL.PreventNewLogins.ToString, SU.LookUpValues.Modules.WL)) Then
                            Dim result As DialogResult = MessageBox.Show("Prevent New Web Link Logins in the Web Link Setup Options must be selected before you can continue.", SystemSettings.ApplicationTitle, MessageBoxButtons.OKCancel, MessageBoxIcon.Error)
                            ' OK opens the Web Link options form directly so the user can set the
                            ' option. Exit Sub then ends the purge attempt either way, and the
                            ' shared ShowForm is skipped.
                            If result = DialogResult.OK Then
                                If Not ShowLoadedForm(SU.Forms.frmSuWebLinkOptions.ToString) Then
                                    f = New frmSuWebLinkOptions
                                    f.FormPermission = SU.LookUpValues.PermissionTypes.Allow
                                    f.Show()
                                End If
                            End If
                            Exit Sub
                        End If
                        ' A modal backup that does not require a share path runs before the purge
                        ' form is created, and BringToFront brings the menu forward again
                        ' afterwards.
                        Dim frmBack As New frmSuBackup
                        frmBack.FormPermission = SU.LookUpValues.PermissionTypes.Allow
                        frmBack.SharePathRequired = False
                        frmBack.BackupComment = "Backup Before Purge"
                        frmBack.ShowDialog(Me)
                        Me.BringToFront()
                        ' Without a successful backup the purge form is created only for a
                        ' developer login that answers Yes to continue. Otherwise f stays Nothing.
                        If Not frmBack.BackupSucessfull Then
                            MessageBox.Show("You must have a successful backup to continue.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            If SystemSettings.Developer Then
                                If MessageBox.Show("Continue anyway?", "Developer Login", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                                    f = New frmSuPurge
                                End If
                            End If
                        Else
                            f = New frmSuPurge
                        End If
                    End If
                Case Tools.RecreateChartOfAccountReferences.ToString
                    ' Calls the ChartOfAccountsLink procedure after a Yes. Its only parameter is
                    ' the current user key.
                    If MessageBox.Show("Do you want to recreate the Chart of Account references?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        FormBusy(True, "Rebuilding Chart of Account References...")
                        Dim r As NortaNix.UpdateResults = _BusLayer.ExecuteStoredProcedure(SU.Procedures.Process.ChartOfAccountsLink.ToString, New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)})
                        If r.ErrorNumber = 0 Then
                            StatusMessage("Chart of Accounts references are rebuilt.")
                        Else
                            StatusMessage("Error rebuilding Chart of Accounts references.", True, r.ResultMessage)
                        End If
                    End If
                Case Tools.UnlockBatch.ToString
                    ' The tag sets both the search procedure and its filter. Each module searches
                    ' unposted, locked batches (Posted 0, Locked 1), and GL sends no
                    ' BatchTypeLkUpKey parameter.
                    Dim sp As SU.Procedures.Search, params As SqlClient.SqlParameter() = Nothing
                    Dim tag As String = EVDEREL.EVDERELStrings.ToString(Tool.InstanceProps.Tag)
                    If tag = SU.LookUpValues.Modules.Ap.ToString Then
                        sp = SU.Procedures.Search.ApBatchSearch
                        params = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@BatchType", DBNull.Value), New SqlClient.SqlParameter("@BatchTypeLkUpKey", DBNull.Value), New SqlClient.SqlParameter("@Posted", 0), New SqlClient.SqlParameter("@Locked", 1)}
                    ElseIf tag = SU.LookUpValues.Modules.Gl.ToString Then
                        sp = SU.Procedures.Search.GlBatchSearch
                        params = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@BatchType", DBNull.Value), New SqlClient.SqlParameter("@Posted", 0), New SqlClient.SqlParameter("@Locked", 1)}
                    ElseIf tag = SU.LookUpValues.Modules.Pr.ToString Then
                        sp = SU.Procedures.Search.PrBatchSearch
                        params = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@BatchType", DBNull.Value), New SqlClient.SqlParameter("@BatchTypeLkUpKey", DBNull.Value), New SqlClient.SqlParameter("@Posted", 0), New SqlClient.SqlParameter("@Locked", 1)}
                    Else
                        ' A tag other than AP, GL or PR leaves nothing to search, so the branch
                        ' exits.
                        Exit Sub
                    End If
                    Dim bkdr As DataRow = Nothing
                    Select Case SearchScreen(sp.ToString, "Locked Batches Search", True, SU.Fields.BatchKey, params, Nothing, Nothing, bkdr)
                        Case SearchSelection.NoRecordsFound
                            ' The no-records message puts the raw Tag text into the sentence, for
                            ' example "There are no locked GL batches."
                            MessageBox.Show("There are no locked " & Tool.InstanceProps.Tag.ToString & " batches.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Case SearchSelection.Canceled
                            Exit Sub
                        Case Else
                            If Not bkdr Is Nothing Then
                                FormBusy(True, "Unlocking batch...")
                                ' Unlocks the selected batch through the Batch update procedure
                                ' with @Lock set to False. No further confirmation is asked after
                                ' the search pick.
                                Dim r As NortaNix.UpdateResults = _BusLayer.ExecuteStoredProcedure(SU.Procedures.Update.Batch.ToString, New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@" & SU.Fields.BatchKey.ToString, bkdr(SU.Fields.BatchKey.ToString)), New SqlClient.SqlParameter("@Lock", False), New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)})
                                If r.ErrorNumber = 0 Then
                                    StatusMessage("Batch is unlocked.")
                                Else
                                    StatusMessage("Error unlocking batch.", True, r.ResultMessage)
                                End If
                            End If
                    End Select
                Case Tools.UnpostBatch.ToString
                    Dim sp As SU.Procedures.Search, params As SqlClient.SqlParameter() = Nothing
                    ' cf stays Nothing unless the GL branch sets it, and st holds the search
                    ' window title for the chosen module.
                    Dim cf() As NortaNix.ColumnFilter = Nothing, st As String = ""
                    Dim tag As String = EVDEREL.EVDERELStrings.ToString(Tool.InstanceProps.Tag)
                    If tag = SU.LookUpValues.Modules.Fa.ToString Then
                        st = "Fixed Asset Batches Search"
                        sp = SU.Procedures.Search.FaBatchSearch
                        ' Fixed Asset unposting lists posted batches of type "UNPOST".
                        params = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@BatchTypeLkUpKey", DBNull.Value), New SqlClient.SqlParameter("@BatchType", "UNPOST"), New SqlClient.SqlParameter("@Posted", 1)}
                    ElseIf tag = SU.LookUpValues.Modules.Gl.ToString Then
                        st = "General Ledger Batches Search"
                        sp = SU.Procedures.Search.GlBatchSearch
                        ' General ledger unposting lists posted, unlocked batches. The grid filter
                        ' then narrows the list to rows whose batch type description equals
                        ' "Manual Journal Batch".
                        params = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@BatchType", DBNull.Value), New SqlClient.SqlParameter("@Posted", 1), New SqlClient.SqlParameter("@Locked", 0)}
                        cf = New NortaNix.ColumnFilter() {New NortaNix.ColumnFilter(SU.Fields.BatchTypeDescription.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "Manual Journal Batch")}
                    Else
                        Exit Sub
                    End If
                    Dim bkdr As DataRow = Nothing
                    Select Case SearchScreen(sp.ToString, st, True, SU.Fields.BatchKey, params, cf, Nothing, bkdr)
                        Case SearchSelection.NoRecordsFound
                            MessageBox.Show("There are no posted " & Tool.InstanceProps.Tag.ToString & " batches.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Case SearchSelection.Canceled
                            Exit Sub
                        Case Else
                            If Not bkdr Is Nothing Then
                                ' The user has to confirm by batch number before
                                ' UnPostReversalBatch runs for both modules.
                                If MessageBox.Show("Do you want to unpost batch: """ & bkdr(SU.Fields.BatchNumber.ToString).ToString & """?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                                    FormBusy(True, "Unposting batch...")
                                    Dim r As NortaNix.UpdateResults = _BusLayer.ExecuteStoredProcedure(SU.Procedures.Process.UnPostReversalBatch.ToString, New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@" & SU.Fields.BatchKey.ToString, bkdr(SU.Fields.BatchKey.ToString)), New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)})
                                    If r.ErrorNumber = 0 Then
                                        StatusMessage("Batch is unposted.")
                                    Else
                                        StatusMessage("Error unposting batch.", True, r.ResultMessage)
                                    End If
                                End If
                            End If
                    End Select
                Case Tools.UpdateRemainingContractPayments.ToString
                    If Not ShowLoadedForm(SU.Forms.PrUpdateContractPayments.ToString) Then
                        f = New frmPrUpdateContractPayments()
                        ' Unlike the other payroll forms here, the permission is looked up with
                        ' the MaintenanceForm form type.
                        f.FormPermission = GetFormPermission(SU.Forms.PrUpdateContractPayments, SU.LookUpValues.Modules.Pr, SU.FormTypes.MaintenanceForm)
                    End If
                Case Tools.UploadDatabase.ToString
                    UploadDataBase()
                Case Tools.UserOptions.ToString
                    ' Only a current user key above zero opens the options form. With zero or a
                    ' negative key the click does nothing.
                    If SystemSettings.CurrentUserKey > 0 Then
                        If Not ShowLoadedForm(SU.Forms.frmSuUserOptions.ToString) Then
                            f = New frmSuUserOptions
                            f.FormPermission = SU.LookUpValues.PermissionTypes.Allow
                        End If
                    End If
                Case Tools.UserSecurity.ToString
                    If Not ShowLoadedForm(SU.Forms.frmSuUserSecurity.ToString) Then
                        ' No FormPermission is set before this form is shown.
                        f = New frmSuUserSecurity
                    End If
                Case Tools.ViewLogFile.ToString
                    ' The log form is always created. Allow is granted only for a database
                    ' administrator, and it is shown here with Show before the shared ShowForm
                    ' call also receives it.
                    f = New frmSuSystemLog
                    If SystemSettings.DatabaseAdministrator Then
                        f.FormPermission = SU.LookUpValues.PermissionTypes.Allow
                    End If
                    f.Show()
                Case Tools.WebLink.ToString
                    ' Only a supervisor or a database administrator can open the Web Link options.
                    If (SystemSettings.Supervisor Or SystemSettings.DatabaseAdministrator) Then
                        If Not ShowLoadedForm(SU.Forms.frmSuWebLinkOptions.ToString) Then
                            f = New frmSuWebLinkOptions()
                            f.FormPermission = SU.LookUpValues.PermissionTypes.Allow
                        End If
                    End If
            End Select

            ' The single place where a form built by a branch above is shown. Branches that
            ' returned or exited early never get here.
            If Not f Is Nothing Then ShowForm(f)
        Catch ex As Exception
            ' Any exception in a branch is logged under this method's name instead of being passed
            ' up to the toolbar handler.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' The busy state is cleared on every exit path, including Return, Exit Sub and a
            ' caught exception, so a failed procedure call cannot leave the menu marked busy.
            If FormIsBusy() Then FormBusy(False)
        End Try
    End Sub

#End Region

End Class
