' Runs the purge options chosen on this form as one ordered sequence: it validates input, stops
' while the active-user count is above zero, asks for confirmation, then switches to the progress
' tab and queues each checked purge through StartProcess or the AuditPurge and EntriesPurge
' helpers. Each stage ends with CheckThread followed by a FormIsClosing test, so a closing form
' stops the sequence between stages. Triggers on the fiscal-year, training, employee and GL fund
' tables are switched off around the steps that need it and switched back on afterwards. Flags
' gathered along the way decide which clean-ups of batches, entities and direct deposits run. The
' run ends with a backup, a logged result and a reindex.
Imports SasBaseClasses
Imports EVDEREL
Imports JalnoRen.Interfaces
Imports JalnoRen.Business
Imports JalnoRen.Data
Imports NortaNix

Imports Infragistics.Win.UltraWinStatusBar
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class frmSuPurge
    Inherits frmSuMaint

    ''' <summary>
    ''' Overrides frmSuMaint's Execute. Every step sits in one Try, so any exception skips all later
    ''' steps and lands in the Catch; this includes a failed Convert.ToInt32 on a year text box and
    ''' a failed stored procedure call. bFundFYTriggersOff is declared outside the Try so the Catch
    ''' can see whether the fund fiscal-year triggers were left disabled.
    ''' </summary>
    Protected Overrides Sub Execute()
        Dim bFundFYTriggersOff As Boolean = False
        Try
            Dim drPurge As DataRow
            ' Validation runs before any database call; a failure is reported in the status bar
            ' and the method returns before any purge step.
            If Not dcMainDataControl.DataValidate() Then
                StatusMessage("Data failed validation.", True)
                Exit Sub
            End If
            ' Make sure no other users are logged in
            drPurge = BusLayer.GetDataRow(SU.Procedures.Count.ActiveUsers.ToString,
                "@" & SU.Fields.CurrentUserKey.ToString, SystemSettings.CurrentUserKey)
            ' IntegerValue reads the UserCount column of the returned row as an integer, and any
            ' count above zero stops the purge. Answering Yes only opens a search of logged-in
            ' users, filtered by @ActiveOnly = True, before returning.
            If EVDERELNumbers.IntegerValue(drPurge, "UserCount") > 0 Then
                If MessageBox.Show("Purge cannot continue with other users logged in. Display logged in users?",
                    SystemSettings.ApplicationTitle,
                    MessageBoxButtons.YesNo,
                    MessageBoxIcon.Error) = DialogResult.Yes Then
                    SearchScreen("Logged in Users.", False, SU.Procedures.Search.LoggedInUsers.ToString,
                        New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@ActiveOnly", True)}, Nothing)
                End If
                Exit Sub
            End If

            ' Confirm that they want to continue.
            If MessageBox.Show("Do you want to continue with purge?",
                SystemSettings.ApplicationTitle,
                MessageBoxButtons.YesNo,
                MessageBoxIcon.Question) = DialogResult.No Then
                ' Choosing No returns here. Like every Exit Sub in this method, this still passes
                ' through the Finally block, which resets _Processing and the status unless the
                ' form is closing.
                Exit Sub
            End If
            ' From here the form commits to a run: the progress tab is enabled and shown, and the
            ' print, options and export grid tools are made visible. The process toolbar is
            ' hidden, and nothing in this method shows it again.
            tpProgress.Enabled = True
            tcMain.SelectedTab = tpProgress.Tab
            barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
            barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
            barMenu.Tools(Tools.ExportGrid.ToString).SharedProps.Visible = True
            _Processing = True
            StatusMessage("Purging...")
            Me.Cursor = Cursors.WaitCursor
            barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = False

            ' The progress grid is bound to _ProgressTable's default view, so rows added to that
            ' table, such as the backup row near the end, appear in the grid.
            grdPurgeProcess.DataView = _ProgressTable.DefaultView
            Dim bDeletedBatches As Boolean = False
            ' bDeletedEntities starts True when any of these seven check boxes is checked, and
            ' later steps may also set it. For example, with only chkPrPayees checked it starts
            ' True, so the unused-entities delete runs near the end.
            Dim bDeletedEntities As Boolean = chkApVendors.Checked Or chkApShipTo.Checked
            bDeletedEntities = bDeletedEntities Or chkGlReceivedFroms.Checked Or chkGlClearedChecks.Checked Or
                chkHrTraining.Checked Or chkHRChecklists.Checked Or chkPrPayees.Checked
            ' The RowState column name alone is the filter expression, so the view keeps the
            ' employee rows whose RowState evaluates True.
            Dim dvEmployees As DataView = New DataView(grdPrEmployees.DataView.Table,
                SU.Fields.RowState.ToString, "", DataViewRowState.CurrentRows)
            ' bDeletedPayCodes is fixed here, before anything runs, and no later step changes it.
            ' For example, checking only chkApInvoices makes it True, and so does any selected row
            ' in dvEmployees.
            Dim bDeletedPayCodes As Boolean = chkPrDeductions.Checked OrElse chkApVendors.Checked OrElse chkPrRecords.Checked _
                OrElse chkApInvoices.Checked OrElse (dvEmployees.Count > 0)
            ' DoEvents lets the tab switch, the wait cursor and the toolbar change paint before
            ' the long run starts.
            Application.DoEvents()

            ' Purge transactional information for fiscal year ends
            _PurgeThreads = New Generic.Dictionary(Of Integer, Threading.Thread)

            ' Audit for years before a specific date.
            If chkSuAudit.Checked Then
                ' Each AuditPurge call takes a two-letter code, the date text box for that area
                ' and a caption built from the check box's own text.
                AuditPurge("SU", txtSuAuditDate, "System Wide: Purge " & chkSuAudit.Text)
            End If
            If chkGlAuditDelete.Checked Then
                AuditPurge("GL", txtGLAuditDate, "General Ledger: Purge " & chkGlAuditDelete.Text)
            End If
            If chkApAudit.Checked Then
                AuditPurge("AP", txtApAuditDate, "Accounts Payable: Purge " & chkApAudit.Text)
            End If
            ' HR clear and HR audit purge exclude each other: when chkHrClear is checked, the HR
            ' audit option is ignored even if it is checked. Clearing HR also sets both clean-up
            ' flags, so the unused-batch and unused-entity steps run later.
            If chkHrClear.Checked Then
                StartProcess("Human Resources: " & chkHrClear.Text, SU.Procedures.Process.PurgeHR.ToString, Nothing)
                bDeletedBatches = True
                bDeletedEntities = True
            ElseIf chkHRAudits.Checked Then
                AuditPurge("HR", txtHrAuditDate, "Human Resources: Purge " & chkHRAudits.Text)
            End If
            ' Negotiations follow the same exclusive pattern but, unlike the HR clear, set neither
            ' clean-up flag.
            If chkNgClear.Checked Then
                StartProcess("Negotiations: " & chkNgClear.Text, SU.Procedures.Process.PurgeNG.ToString, Nothing)
            ElseIf chkNgAudit.Checked Then
                AuditPurge("NG", txtNgAuditDate, "Negotiations: Purge " & chkNgAudit.Text)
            End If
            If chkFaAudit.Checked Then
                AuditPurge("FA", txtFaAuditDate, "Fixed Assets: Purge " & chkFaAudit.Text)
            End If
            If chkRwAudit.Checked Then
                AuditPurge("RW", txtRwAuditDate, "Report Writer: Purge " & chkRwAudit.Text)
            End If
            If chkPrAudit.Checked Then
                AuditPurge("PR", txtPrAuditDate, "Payroll: Purge " & chkPrAudit.Text)
            End If
            ' This marks the end of the audit stage; if the form is closing, the method returns
            ' before any 1099 or W2 step.
            CheckThread()
            If FormIsClosing Then Exit Sub

            ' Purge 1099 before W2.
            If chkAp1099s.Checked Then
                StartProcess("Accounts Payable: Purge " & chkAp1099s.Text & " Through " & txtAp1099Date.TextBoxText,
                    SU.Procedures.Process.Purge1099.ToString,
                    New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@EndDate", txtAp1099Date.DateValue)})
                bDeletedBatches = True
            End If
            ' W2s and 941s share txtPrW2Date as their @EndDate and are queued in that order.
            If chkPrW2s.Checked Then
                StartProcess("Payroll: Purge W2s Through " & txtPrW2Date.TextBoxText,
                    SU.Procedures.Process.PurgeW2s.ToString,
                    New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@EndDate", txtPrW2Date.DateValue)})
                StartProcess("Payroll: Purge 941s Through " & txtPrW2Date.TextBoxText,
                    SU.Procedures.Process.Purge941s.ToString,
                    New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@EndDate", txtPrW2Date.DateValue)})
                bDeletedBatches = True
            End If
            ' The negotiation year goes in as an Int32. A non-numeric TextBoxValue throws in
            ' Convert.ToInt32 and sends control to the Catch, so no later step runs.
            If chkNgPackage.Checked Then
                StartProcess("Negotiations: Purge " & chkNgPackage.Text & " Through " & txtNgPackageYear.TextBoxText,
                    SU.Procedures.Process.PurgeNgPackages.ToString,
                    New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@NegotiationYearEnd",
                        Convert.ToInt32(txtNgPackageYear.TextBoxValue)),
                        New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)})
            End If
            ' EntriesPurge receives the month text box, the caption and the procedure enum value
            ' itself, not its name string.
            If chkPrTC.Checked Then
                EntriesPurge(txtPrTCMonth, "Payroll: Purge " & chkPrTC.Text, SU.Procedures.Process.PurgePrTC)
                bDeletedBatches = True
            End If
            If chkSuUserActivity.Checked Then
                StartProcess("System Wide: Purge " & chkSuUserActivity.Text & " Through " & txtSuUserActvityDate.TextBoxText,
                    SU.Procedures.Process.PurgeSuUserActivity.ToString,
                    New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@EndDate",
                        txtSuUserActvityDate.DateValue)})
            End If
            If chkSuSystemLog.Checked Then
                StartProcess("System Wide: Purge " & chkSuSystemLog.Text & " Through " & txtSuSystemLogDate.TextBoxText,
                    SU.Procedures.Process.PurgeSuSystemLog.ToString,
                    New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@EndDate",
                        txtSuSystemLogDate.DateValue)})
            End If

            If chkHRChecklists.Checked Then
                StartProcess("Human Resources: Purge " & chkHRChecklists.Text & " Through " & txtHrChkLstDate.TextBoxText,
                    SU.Procedures.Process.PurgeHRChecklists.ToString,
                    New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@EndDate", txtHrChkLstDate.DateValue)})
            End If

            ' Purge individual fiscal year ends
            Dim dvFundFY As DataView = New DataView(grdFundFiscalYears.DataView.Table,
                "PurgeOptionKey is not null",
                SU.Fields.FundID.ToString & "," & SU.Fields.FiscalYearEnd.ToString & " desc",
                DataViewRowState.CurrentRows)
            ' dvFundFY keeps only fund fiscal-year rows that have a PurgeOptionKey, sorted by fund
            ' ID and then by fiscal year end descending, so within a fund the latest year end is
            ' queued first. When there is at least one row, the FundFYs triggers are disabled
            ' before any fund purge and bFundFYTriggersOff records this for the Catch. Both
            ' clean-up flags are set as well.
            If dvFundFY.Count > 0 Then
                BusLayer.ExecuteStoredProcedure(SU.Procedures.Update.TableTriggers.ToString,
                    New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@TableName", SU.Tables.FundFYs.ToString),
                        New SqlClient.SqlParameter("@Enabled", False)})
                bFundFYTriggersOff = True
                bDeletedBatches = True
                bDeletedEntities = True
            End If
            CheckThread()
            If FormIsClosing Then Exit Sub
            For Each dr As DataRowView In dvFundFY
                ' PurgeOptionKey drives two values. Cast to PurgeProcess, its enum name becomes
                ' @PurgeProcess; cast to PurgeOptions, its name passed through FriendlyName
                ' becomes part of the caption.
                Dim iPurgeOption As Integer = EVDERELNumbers.IntegerValue(dr.Row, "PurgeOptionKey")
                Dim mPurgeParams As SqlClient.SqlParameter() = {New SqlClient.SqlParameter("@" _
                    & SU.Fields.FundKey.ToString, dr(SU.Fields.FundKey.ToString)),
                        New SqlClient.SqlParameter("@" & SU.Fields.FiscalYearKey.ToString, dr(SU.Fields.FiscalYearKey.ToString)),
                        New SqlClient.SqlParameter("@PurgeProcess", CType(EVDERELNumbers.IntegerValue(dr.Row, "PurgeOptionKey"),
                            frmSuPurge.PurgeProcess).ToString),
                        New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                ' The caption formats FiscalYearEndDate as MM/dd/yyyy; CDate throws on DBNull,
                ' which would end the run in the Catch.
                StartProcess("Fund: " & dr(SU.Fields.FundID.ToString).ToString & ", Fiscal Year End: " _
                    & CDate(dr(SU.Fields.FiscalYearEndDate.ToString)).ToString("MM/dd/yyyy") _
                    & ", " & EVDERELStrings.FriendlyName(CType(EVDERELNumbers.IntegerValue(dr.Row, "PurgeOptionKey"),
                    frmSuPurge.PurgeOptions).ToString),
                    SU.Procedures.Process.PurgeFunds.ToString, mPurgeParams)
            Next
            CheckThread()
            If FormIsClosing Then Exit Sub
            ' The annual report fiscal year end is passed as an Int32 taken from the text box
            ' value.
            If chkGlAnnualReports.Checked Then
                StartProcess("General Ledger: Purge " & chkGlAnnualReports.Text & " Through " & txtGLArFiscalYearEnd.TextBoxText,
                    SU.Procedures.Process.PurgeGLARs.ToString,
                    New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@FiscalYearEnd",
                        Convert.ToInt32(txtGLArFiscalYearEnd.TextBoxValue))})
            End If
            ' Both training tables have their triggers disabled before any training purge is
            ' queued. They are re-enabled only after the next CheckThread, which separates the two
            ' If blocks.
            If chkHrTraining.Checked Then
                BusLayer.ExecuteStoredProcedure(SU.Procedures.Update.TableTriggers.ToString,
                    New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@TableName", SU.Tables.HrTrainingSchedules.ToString),
                        New SqlClient.SqlParameter("@Enabled", False)})
                BusLayer.ExecuteStoredProcedure(SU.Procedures.Update.TableTriggers.ToString,
                    New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@TableName", SU.Tables.HrTrainingEmployees.ToString),
                        New SqlClient.SqlParameter("@Enabled", False)})
                ' One process is queued per selected training event, each with its own
                ' TrainingScheduleKey and the shared txtHrTrainingDate as @EndDate.
                Dim dvTrainings As DataView = New DataView(grdTrainingEvents.DataView.Table,
                    SU.Fields.RowState.ToString, "", DataViewRowState.CurrentRows)
                For Each drTraining As DataRowView In dvTrainings
                    StartProcess("Human Resources: Purge " & drTraining(SU.Fields.TrainingName.ToString).ToString &
                        " " & chkHrTraining.Text & " Through " & txtHrTrainingDate.TextBoxText,
                        SU.Procedures.Process.PurgeHRTraining.ToString,
                        New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@" &
                            SU.Fields.TrainingScheduleKey.ToString, drTraining(SU.Fields.TrainingScheduleKey.ToString)),
                            New SqlClient.SqlParameter("@EndDate", txtHrTrainingDate.DateValue)})
                Next
            End If
            CheckThread()
            If FormIsClosing Then Exit Sub
            If chkHrTraining.Checked Then
                BusLayer.ExecuteStoredProcedure(SU.Procedures.Update.TableTriggers.ToString,
                    New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@TableName", SU.Tables.HrTrainingSchedules.ToString),
                        New SqlClient.SqlParameter("@Enabled", True)})
                BusLayer.ExecuteStoredProcedure(SU.Procedures.Update.TableTriggers.ToString,
                    New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@TableName", SU.Tables.HrTrainingEmployees.ToString),
                        New SqlClient.SqlParameter("@Enabled", True)})
            End If
            ' The FundFYs triggers are re-enabled once the fiscal-year and training stages have
            ' passed CheckThread. Clearing bFundFYTriggersOff stops the Catch from enabling them a
            ' second time.
            If dvFundFY.Count > 0 Then
                BusLayer.ExecuteStoredProcedure(SU.Procedures.Update.TableTriggers.ToString,
                    New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@TableName", SU.Tables.FundFYs.ToString),
                        New SqlClient.SqlParameter("@Enabled", True)})
                bFundFYTriggersOff = False
                bDeletedBatches = True
            End If

            ' Delete all later years
            If chkGlLaterYears.Checked Then
                StartProcess("General Ledger: Delete " & chkGlLaterYears.Text, SU.Procedures.Process.DeleteGLLaterYears.ToString, Nothing)
                bDeletedBatches = True
            End If
            ' The payroll records purge passes the processing month and the PurgeProcess name
            ' taken from the selected option's PrimaryKeyValue. The same check box also queues the
            ' reporting-table update near the end.
            If chkPrRecords.Checked Then
                StartProcess("Payroll: Purge " & chkPrRecords.Text & ", Processing Month: " & txtPrProcessingMonth.TextBoxText _
                    & ", " & txtPrPurgeOption.TextBoxText, SU.Procedures.Process.PurgePR.ToString,
                    New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@" & SU.Fields.ProcessingMonth.ToString,
                        txtPrProcessingMonth.DateValue),
                        New SqlClient.SqlParameter("@PurgeProcess", CType(EVDERELNumbers.IntegerValue(
                            txtPrPurgeOption.PrimaryKeyValue), frmSuPurge.PurgeProcess).ToString),
                        New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)})
                bDeletedBatches = True
            End If
            CheckThread()
            If FormIsClosing Then Exit Sub

            ' Purge transactional information
            If chkPrDedAdj.Checked Then
                EntriesPurge(txtPrDedAdjMonth, "Payroll: Purge " & chkPrDedAdj.Text, SU.Procedures.Process.PurgePrDedAdj)
                bDeletedBatches = True
            End If
            ' AP invoices use the same month, PurgeProcess and user-key parameters as the payroll
            ' records purge.
            If chkApInvoices.Checked Then
                StartProcess("Accounts Payable: Purge " & chkApInvoices.Text & ", Processing Month: " _
                    & txtApInvoiceMonth.TextBoxText & ", " & txtApInvoicePurgeOption.TextBoxText,
                    SU.Procedures.Process.PurgeApInvoices.ToString,
                    New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@" & SU.Fields.ProcessingMonth.ToString,
                        txtApInvoiceMonth.DateValue),
                        New SqlClient.SqlParameter("@PurgeProcess", CType(EVDERELNumbers.IntegerValue(
                            txtApInvoicePurgeOption.PrimaryKeyValue), frmSuPurge.PurgeProcess).ToString),
                        New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)})
                bDeletedBatches = True
            End If
            If chkPrPPE.Checked Then
                EntriesPurge(txtPrPPEMonth, "Payroll: Purge " & chkPrPPE.Text, SU.Procedures.Process.PurgePRPPE)
                bDeletedBatches = True
            End If
            CheckThread()
            If FormIsClosing Then Exit Sub

            ' Purge separated employees first so that referenced fund accounts can be purged.
            If dvEmployees.Count > 0 Then
                BusLayer.ExecuteStoredProcedure(SU.Procedures.Update.PrEmployeeTriggers.ToString,
                    New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@Enabled", False)})
            End If
            ' One process is queued per selected employee row, passing that row's LastCheckDate.
            ' bDeletedEntities is set inside the loop, so it changes only when the view has rows.
            For Each drEmp As DataRowView In dvEmployees
                StartProcess("Payroll: Purge Inactive " & drEmp(SU.Fields.EmployeeNumber.ToString).ToString & " Employees",
                    SU.Procedures.Process.PurgeInactiveEmployees.ToString,
                    New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@" & SU.Fields.LastCheckDate.ToString,
                        drEmp(SU.Fields.LastCheckDate.ToString))})
                bDeletedEntities = True
            Next
            CheckThread()
            If FormIsClosing Then Exit Sub
            If dvEmployees.Count > 0 Then
                BusLayer.ExecuteStoredProcedure(SU.Procedures.Update.PrEmployeeTriggers.ToString,
                    New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@Enabled", True)})
            End If

            ' Delete before funds are purged, so that FK constraints are not violated.
            If chkPrWages.Checked Then
                ' The wage year is passed as an Int32 @FiscalYearEnd taken from the text box
                ' value.
                StartProcess("Payroll: Purge " & chkPrWages.Text & " Through " & txtPrFiscalYearEnd.TextBoxText,
                    SU.Procedures.Process.PurgeWages.ToString,
                    New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@FiscalYearEnd",
                        Convert.ToInt32(txtPrFiscalYearEnd.TextBoxValue))})
            End If
            ' Fixed-assets clear and disposed-assets purge exclude each other, as with HR and
            ' Negotiations; either one marks batches as deleted.
            If chkFaClear.Checked Then
                StartProcess("Fixed Assets: " & chkFaClear.Text, SU.Procedures.Process.PurgeFA.ToString,
                    New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)})
                bDeletedBatches = True
            ElseIf chkFADisposed.Checked Then
                EntriesPurge(txtFaDisposedMonth, "Fixed Assets: Purge " & chkFADisposed.Text, SU.Procedures.Process.PurgeFADisposed)
                bDeletedBatches = True
            End If
            If chkApPurchaseOrders.Checked Then
                ' Purchase orders are handled in two passes with the same month and caption:
                ' DeletePOs here, before the stage boundary, and PurgePOs after it.
                EntriesPurge(txtApPurchaseOrderMonth,
                    "Accounts Payable: Delete " & chkApPurchaseOrders.Text, SU.Procedures.Process.DeletePOs)
                bDeletedBatches = True
            End If
            CheckThread()
            If FormIsClosing Then Exit Sub

            ' Delete individual entities and codes.
            If chkApPurchaseOrders.Checked Then
                EntriesPurge(txtApPurchaseOrderMonth,
                    "Accounts Payable: Delete " & chkApPurchaseOrders.Text, SU.Procedures.Process.PurgePOs)
            End If
            If chkPrPayCodes.Checked Then
                StartProcess("Payroll: Delete Unused " & chkPrPayCodes.Text, SU.Procedures.Process.DeletePayCodes.ToString, Nothing)
            End If
            ' Because bDeletedPayCodes was computed at the start, the direct-deposit purge runs
            ' whenever any contributing option was checked.
            If bDeletedPayCodes Then
                StartProcess("System Wide: Purge Direct Deposits", SU.Procedures.Process.PurgeDirDep.ToString, Nothing)
            End If
            CheckThread()
            If FormIsClosing Then Exit Sub

            ' Remove expired benefits.
            If chkHRBenefits.Checked Then
                StartProcess("Human Resources: Purge " & chkHRBenefits.Text & " Through " & txtHrBenefitsDate.TextBoxText,
                    SU.Procedures.Process.PurgeHRBenefits.ToString,
                    New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@EndDate", txtHrBenefitsDate.DateValue)})
            End If
            ' bDeletedBatches gathers every earlier step that sets it. AP batch clean-up runs
            ' first, payroll batch clean-up follows after the next stage boundary, and system-wide
            ' batch clean-up comes last.
            If bDeletedBatches Then
                StartProcess("Accounts Payable: Delete Unused Batches", SU.Procedures.Process.DeleteApBatches.ToString, Nothing)
            End If
            CheckThread()
            If FormIsClosing Then Exit Sub

            ' Delete PR batches.
            If bDeletedBatches Then
                StartProcess("Payroll: Delete Unused Batches", SU.Procedures.Process.DeletePRBatches.ToString, Nothing)
            End If

            ' Delete individual year entries.
            If chkGlClearedChecks.Checked Then
                EntriesPurge(txtGlCheckRecMonth, "General Ledger: Delete " & chkGlClearedChecks.Text,
                    SU.Procedures.Process.DeleteCheckREntries)
                ' Setting bDeletedBatches here is seen only by the system-wide batch step below,
                ' because the AP and payroll batch steps have already been queued or skipped.
                bDeletedBatches = True
            End If
            If chkGlReceivedFroms.Checked Then
                StartProcess("General Ledger: Delete Unused " & chkGlReceivedFroms.Text,
                    SU.Procedures.Process.DeleteReceivedFroms.ToString, Nothing)
            End If
            CheckThread()
            If FormIsClosing Then Exit Sub
            If chkPrDeductions.Checked Then
                StartProcess("Payroll: Delete Unused " & chkPrDeductions.Text, SU.Procedures.Process.DeletePRDeductions.ToString, Nothing)
            End If
            If chkApVendors.Checked Then
                StartProcess("Accounts Payable: Delete Unused " & chkApVendors.Text, SU.Procedures.Process.DeleteApVendors.ToString, Nothing)
            End If
            CheckThread()
            If FormIsClosing Then Exit Sub
            If chkApShipTo.Checked Then
                StartProcess("Accounts Payable: Delete Unused " & chkApShipTo.Text, SU.Procedures.Process.DeleteApShipTos.ToString, Nothing)
            End If
            If chkPrPayees.Checked Then
                StartProcess("Payroll: Delete Unused " & chkPrPayees.Text, SU.Procedures.Process.DeletePayees.ToString, Nothing)
            End If
            If bDeletedBatches Then
                StartProcess("System Wide: Delete Unused Batches", SU.Procedures.Process.DeleteSuBatches.ToString, Nothing)
            End If

            ' This must come before FUND processing.
            dvFundFY = New DataView(grdFunds.DataView.Table, SU.Fields.RowState.ToString & "=True",
                SU.Fields.FundKey.ToString, DataViewRowState.CurrentRows)
            ' dvFundFY is reused for a different table: the rows of grdFunds whose RowState is
            ' True, sorted by FundKey. GL fund triggers stay off while DeleteCOA is queued once
            ' per such fund, and they are switched back on after the following CheckThread.
            If dvFundFY.Count > 0 Then
                BusLayer.ExecuteStoredProcedure(SU.Procedures.Update.GlFundTriggers.ToString,
                    New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@Enabled", False)})
            End If
            For Each dr As DataRowView In dvFundFY
                StartProcess("General Ledger: Delete Fund " & dr(SU.Fields.FundID.ToString).ToString &
                    " Unused Chart of Account Numbers",
                    SU.Procedures.Process.DeleteCOA.ToString,
                    New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@" & SU.Fields.FundKey.ToString,
                        dr(SU.Fields.FundKey.ToString))})
            Next
            CheckThread()
            If FormIsClosing Then Exit Sub
            If dvFundFY.Count > 0 Then
                BusLayer.ExecuteStoredProcedure(SU.Procedures.Update.GlFundTriggers.ToString,
                    New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@Enabled", True)})
            End If

            ' Delete unreferenced entities.
            If bDeletedEntities Then
                ' This runs when any entity-related option was checked at the start, or when HR
                ' clear, fund fiscal-year purges or employee purges set the flag.
                StartProcess("System Wide: Delete Unused Entities", SU.Procedures.Process.DeleteSuEntities.ToString, Nothing)
            End If
            If chkGlFunds.Checked Then
                StartProcess("General Ledger: Delete Unused " & chkGlFunds.Text, SU.Procedures.Process.DeleteFunds.ToString, Nothing)
            End If
            CheckThread()
            If FormIsClosing Then Exit Sub
            If chkSuUsers.Checked Then
                StartProcess("System Wide: Delete Unused " & chkSuUsers.Text, SU.Procedures.Process.PurgeUsers.ToString, Nothing)
            End If
            If chkPrRecords.Checked Then
                ' Reporting tables are rebuilt with DBNull for both EmployeeKey and
                ' PayrollProcessKey, and only after a payroll records purge.
                StartProcess("Payroll: Update Reporting Tables", SU.Procedures.Process.UpdatePayrollData.ToString,
                             New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@" & SU.Fields.EmployeeKey.ToString, DBNull.Value),
                                New SqlClient.SqlParameter("@" & SU.Fields.PayrollProcessKey.ToString, DBNull.Value)})
            End If
            CheckThread()
            If FormIsClosing Then Exit Sub

            ' Backup database and truncate transaction log.
            Dim drProcess As DataRow = _ProgressTable.NewRow()
            ' The backup is not a StartProcess call, so its progress row is added to
            ' _ProgressTable by hand. The row shows an interim "Processing..." result and is
            ' updated in place once BackupDatabase returns.
            drProcess("Process") = "System Wide: Backup/Truncate Transaction Log"
            drProcess("Results") = "Processing..."
            _ProgressTable.Rows.Add(drProcess)
            ' BusLayer is cast to SasBusiness for both the backup path and the backup call; any
            ' other type makes DirectCast throw, and the run ends in the Catch.
            Dim results As NortaNix.UpdateResults = DirectCast(BusLayer, SasBusiness).BackupDatabase(
                DirectCast(BusLayer, SasBusiness).GetBackupPath(), "", "", "Backup After Purge")
            ' An ErrorNumber of zero counts as success and is logged with error 0 and an empty
            ' message. Any other number is logged with the result message, which also becomes the
            ' row's Results text. Either way, the reindex below still runs.
            If results.ErrorNumber = 0 Then
                NortaNix.ExceptionHandling.UpdateSystemLog("Purge",
                    0, "System Wide: Backup/Truncate Transaction Log", "")
                drProcess("Results") = "Completed."
            Else
                NortaNix.ExceptionHandling.UpdateSystemLog("Purge",
                    results.ErrorNumber, "System Wide: Backup/Truncate Transaction Log",
                    results.ResultMessage)
                drProcess("Results") = results.ResultMessage
            End If
            ' The reindex is queued last, and the closing CheckThread runs before the Finally
            ' block resets the form.
            StartProcess("System Wide: Reindex Database", SU.Procedures.Process.Reindex.ToString, Nothing)
            CheckThread()
        Catch ex As Exception
            ' The Catch clears the busy state first and then logs the exception under this
            ' method's name.
            FormBusy(False, "")
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
            ' Only the FundFYs triggers are restored here, and only while bFundFYTriggersOff is
            ' still True. The nested Try logs a failed re-enable instead of letting it escape, so
            ' Finally still runs.
            If bFundFYTriggersOff Then
                Try
                    CheckThread()
                    BusLayer.ExecuteStoredProcedure(SU.Procedures.Update.TableTriggers.ToString,
                        New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@TableName", SU.Tables.FundFYs.ToString),
                            New SqlClient.SqlParameter("@Enabled", True)})
                Catch exTriggers As Exception
                    LogError(exTriggers, Reflection.MethodBase.GetCurrentMethod.Name, "")
                End Try
            End If
        Finally
            ' Finally runs on every exit, including the early returns after validation, logged-in
            ' users or a declined prompt, and does nothing while the form is closing. FormBusy is
            ' called only if FormIsBusy reports busy, since the Catch may already have cleared it.
            If Not FormIsClosing Then
                If FormIsBusy() Then FormBusy(False, "Done")
                _Processing = False
                StatusMessage("Purging complete.")
                Me.Cursor = Cursors.Default
            End If
        End Try
    End Sub

End Class
