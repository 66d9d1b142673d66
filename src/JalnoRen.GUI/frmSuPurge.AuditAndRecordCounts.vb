' Fills the purge form's count labels and date lists, and keeps the counts current as the user
' picks what to purge. EditAdditional receives the edit DataSet from the base form. It writes each
' module's audit count and each purge area's record count into its label, then loads the
' purge-date lists into the date entries. Each checkbox handler toggles its date entry and
' recounts, and each date entry's validated handler recounts with the new cutoff. The module
' "Clear" checkboxes first check F5KeyValidate when the customer has that module, then lock or
' unlock their child checkboxes and replay the child handlers.
Option Compare Text

Imports SasBaseClasses
Imports JalnoRen.Interfaces
Imports JalnoRen.Controls
Imports JalnoRen.SasControls
Imports JalnoRen.Business
Imports JalnoRen.Data
Imports EVDEREL
Imports NortaNix

Partial Public Class frmSuPurge
    Inherits frmSuMaint

    ' ----------------------------------------------------------------------------------------------------------------------------
    '                                       SU PURGE
    ' ----------------------------------------------------------------------------------------------------------------------------

    ' called from frmSuMaint sets table Rowcounts
    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        ' Any exception here is logged and skips the remaining steps. A failure before the
        ' purge-dates load therefore leaves every date entry without its search list.
        Dim dr As DataRow
        Dim ds As DataSet

        Try
            ' One row per module is expected. Module ids not matched below are ignored, and a
            ' module with no row keeps whatever its label already showed.
            For Each dr In e.EditDataSet.Tables(SU.Tables.AuditCount.ToString).Rows()

                ' Option Compare Text already makes this Select Case case-insensitive. For
                ' example, a Module_Id_c of "gl" lands in the GL case and fills lblGlAuditCount.
                Select Case EVDEREL.EVDERELStrings.StringValue(dr, SU.Fields.Module_Id_c.ToString).ToUpper
                    Case "SU"
                        ' The caption-less RecordCount overload always labels audit counts "Total
                        ' Entries", whichever module they belong to.
                        RecordCount(lblSuAuditEntries, dr)

                    Case "GL"
                        RecordCount(lblGlAuditCount, dr)

                    Case "AP"
                        RecordCount(lblApAuditCount, dr)

                    Case "PR"
                        RecordCount(lblPrAuditEntries, dr)

                    Case "FA"
                        RecordCount(lblFaAuditCount, dr)

                    Case "HR"
                        RecordCount(lblHrAuditEntries, dr)

                    Case "NG"
                        RecordCount(lblNgAuditCount, dr)

                    Case "RW"
                        RecordCount(lblRwAuditCount, dr)
                End Select
            Next

            ' Each remaining table is read for its RecordCount column. That RecordCount overload
            ' catches its own errors, so a table that cannot be read leaves only its own label
            ' unchanged and the later calls still run.
            RecordCount(lblSuUserCount, e.EditDataSet.Tables(SU.Tables.UserLogin.ToString), "Inactive Users")

            RecordCount(lblUserActivityTotal, e.EditDataSet.Tables(SU.Tables.UserLogActivity.ToString), "Total Entries")
            RecordCount(lblSuSystemLogCount, e.EditDataSet.Tables(SU.Tables.SystemLog.ToString), "Total Entries")

            RecordCount(lblGlCheckTotal, e.EditDataSet.Tables(SU.Tables.CheckHistory.ToString), "Cleared Checks")
            RecordCount(lblGlReceivedFroms, e.EditDataSet.Tables(SU.Tables.ReceivedFroms.ToString), "Inactive Received Froms")

            RecordCount(lblGlArCount, e.EditDataSet.Tables(SU.Tables.ArTransactions.ToString), "Total Entries")
            RecordCount(lblAp1099s, e.EditDataSet.Tables(SU.Tables.P1099Bin.ToString), "Total 1099s")
            RecordCount(lblApInvoices, e.EditDataSet.Tables(SU.Tables.ApInvoice.ToString), "Total Invoices")
            RecordCount(lblApPurchaseOrders, e.EditDataSet.Tables(SU.Tables.ApPurchaseOrders.ToString), "Total Purchase Orders")
            RecordCount(lblApRequisition, e.EditDataSet.Tables(SU.Tables.ApRequisitions.ToString), "Total Requisitions")
            RecordCount(lblApVendorCount, e.EditDataSet.Tables(SU.Tables.ApVendors.ToString), "Inactive Vendors")
            RecordCount(lblApShipToCount, e.EditDataSet.Tables(SU.Tables.ApShipTo.ToString), "Inactive Ship To Addresses")

            RecordCount(lblPrDeductionCount, e.EditDataSet.Tables(SU.Tables.PrDeductions.ToString), "Inactive Deduction")
            RecordCount(lblPrPayCodesCount, e.EditDataSet.Tables(SU.Tables.PrPayCodes.ToString), "Inactive Pay Codes")
            RecordCount(lblPrPayeeCount, e.EditDataSet.Tables(SU.Tables.PrPayees.ToString), "Inactive Payees")
            RecordCount(lblPrRecords, e.EditDataSet.Tables(SU.Tables.PrRecords.ToString), "Total Entries")
            RecordCount(lblPrPPECount, e.EditDataSet.Tables(SU.Tables.PrPpe.ToString), "Total Entries")
            RecordCount(lblPrDedAdjCount, e.EditDataSet.Tables(SU.Tables.PrDeductionAdjustment.ToString), "Total Entries")
            RecordCount(lblPrTCCount, e.EditDataSet.Tables(SU.Tables.PrTimeCard.ToString), "Total Entries")
            RecordCount(lblPrWagesCount, e.EditDataSet.Tables(SU.Tables.PrQuarterWages.ToString), "Total Entries")
            RecordCount(lblPrW2Count, e.EditDataSet.Tables(SU.Tables.PrW2Totals.ToString), "Total W2s")

            RecordCount(lblHrBenefitCount, e.EditDataSet.Tables(SU.Tables.HrBenefits.ToString), "Inactive Benefits")
            RecordCount(lblHrChecklistCount, e.EditDataSet.Tables(SU.Tables.HrChecklist.ToString), "Total Entries")
            RecordCount(lblNgPackageCount, e.EditDataSet.Tables(SU.Tables.NgPackage.ToString), "Total Packages")
            RecordCount(lblFaAssetCount, e.EditDataSet.Tables(SU.Tables.FaFixedAssets.ToString), "Total Disposed Assets")

            ' su_PurgeDates must return its result sets in exactly the order indexed below.
            ' Reordering them would give each date entry another area's dates. Fewer than 13
            ' tables throws on the missing index, and the catch logs it.
            ds = BusLayer.GetDataSet(SU.Procedures.[Select].su_PurgeDates.ToString)

            ' Each view keeps all current rows (empty filter) and sorts them ascending by the
            ' named column, so the entry's search list shows its dates in order.
            txtGlCheckRecMonth.SearchDataView = New DataView(ds.Tables(0), "", SU.Fields.CheckDate.ToString, DataViewRowState.CurrentRows)
            txtApInvoiceMonth.SearchDataView = New DataView(ds.Tables(1), "", SU.Fields.CheckDate.ToString, DataViewRowState.CurrentRows)
            txtApPurchaseOrderMonth.SearchDataView = New DataView(ds.Tables(2), "", SU.Fields.CheckDate.ToString, DataViewRowState.CurrentRows)
            txtPrProcessingMonth.SearchDataView = New DataView(ds.Tables(3), "", SU.Fields.CheckDate.ToString, DataViewRowState.CurrentRows)
            txtPrPPEMonth.SearchDataView = New DataView(ds.Tables(4), "", SU.Fields.CheckDate.ToString, DataViewRowState.CurrentRows)
            txtPrDedAdjMonth.SearchDataView = New DataView(ds.Tables(5), "", SU.Fields.CheckDate.ToString, DataViewRowState.CurrentRows)
            txtPrTCMonth.SearchDataView = New DataView(ds.Tables(6), "", SU.Fields.CheckDate.ToString, DataViewRowState.CurrentRows)
            txtFaDisposedMonth.SearchDataView = New DataView(ds.Tables(7), "", SU.Fields.CheckDate.ToString, DataViewRowState.CurrentRows)
            ' The fiscal-month, package-year and Date_c entries sort by their own columns instead
            ' of CheckDate. Each named column must exist in its result set, or the DataView
            ' constructor throws.
            txtPrFiscalYearEnd.SearchDataView = New DataView(ds.Tables(8), "", SU.Fields.FiscalMonth.ToString, DataViewRowState.CurrentRows)
            txtNgPackageYear.SearchDataView = New DataView(ds.Tables(9), "", SU.Fields.Package_Year_i.ToString, DataViewRowState.CurrentRows)
            txtAp1099Date.SearchDataView = New DataView(ds.Tables(10), "", SU.Fields.Date_c.ToString, DataViewRowState.CurrentRows)
            txtPrW2Date.SearchDataView = New DataView(ds.Tables(11), "", SU.Fields.Date_c.ToString, DataViewRowState.CurrentRows)
            txtGLArFiscalYearEnd.SearchDataView = New DataView(ds.Tables(12), "", SU.Fields.FiscalMonth.ToString, DataViewRowState.CurrentRows)
        Catch ex As Exception
            ' Only this method and the Before handlers log. AuditCount, RecordCount and the Clear
            ' handlers swallow their exceptions silently.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' This is the audit checkbox pattern, repeated for each module below. The check state goes to
    ''' ControlEditable for the module's date entry, then that module's audit entries are recounted,
    ''' whether the box was checked or cleared.
    ''' </summary>
    Private Sub chkSuAudit_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkSuAudit.CheckStateChangedByUser

        ControlEditable(txtSuAuditDate, chkSuAudit.Checked, chkSuAudit.Checked, Not chkSuAudit.Checked)
        AuditCount("SU", txtSuAuditDate, lblSuAuditEntries)
    End Sub

    ''' <summary>
    ''' Recounts after the user validates a new cutoff, so the label matches the date now in the
    ''' entry.
    ''' </summary>
    Private Sub txtSuAuditDate_TextBoxValidated(ByVal sender As System.Object, ByVal e As SasControls.DataValidationArgs) Handles txtSuAuditDate.TextBoxValidated

        AuditCount("SU", txtSuAuditDate, lblSuAuditEntries)
    End Sub

    ''' <summary>
    ''' GL audit follows the SU pattern with txtGLAuditDate and lblGlAuditCount.
    ''' </summary>
    Private Sub chkGlAuditDelete_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkGlAuditDelete.CheckStateChangedByUser

        ControlEditable(txtGLAuditDate, chkGlAuditDelete.Checked, chkGlAuditDelete.Checked, Not chkGlAuditDelete.Checked)
        AuditCount("GL", txtGLAuditDate, lblGlAuditCount)
    End Sub

    Private Sub txtGLAuditDate_TextBoxValidated(ByVal sender As System.Object, ByVal e As SasControls.DataValidationArgs) Handles txtGLAuditDate.TextBoxValidated

        AuditCount("GL", txtGLAuditDate, lblGlAuditCount)
    End Sub

    ''' <summary>
    ''' Payroll audit uses lblPrAuditEntries, the same label EditAdditional fills from the "PR"
    ''' AuditCount row.
    ''' </summary>
    Private Sub chkPrAudit_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkPrAudit.CheckStateChangedByUser

        ControlEditable(txtPrAuditDate, chkPrAudit.Checked, chkPrAudit.Checked, Not chkPrAudit.Checked)
        AuditCount("PR", txtPrAuditDate, lblPrAuditEntries)
    End Sub

    Private Sub txtPrAuditDate_TextBoxValidated(ByVal sender As System.Object, ByVal e As SasControls.DataValidationArgs) Handles txtPrAuditDate.TextBoxValidated

        AuditCount("PR", txtPrAuditDate, lblPrAuditEntries)
    End Sub

    ''' <summary>
    ''' The AP module id must match the "AP" case in EditAdditional so both paths write the same
    ''' label.
    ''' </summary>
    Private Sub chkApAudit_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkApAudit.CheckStateChangedByUser

        ControlEditable(txtApAuditDate, chkApAudit.Checked, chkApAudit.Checked, Not chkApAudit.Checked)
        AuditCount("AP", txtApAuditDate, lblApAuditCount)
    End Sub

    Private Sub txtApAuditDate_TextBoxValidated(ByVal sender As System.Object, ByVal e As SasControls.DataValidationArgs) Handles txtApAuditDate.TextBoxValidated

        AuditCount("AP", txtApAuditDate, lblApAuditCount)
    End Sub

    ''' <summary>
    ''' Fixed-asset audit. The chkFaClear handler also calls this directly when Clear is checked.
    ''' </summary>
    Private Sub chkFaAudit_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkFaAudit.CheckStateChangedByUser

        ControlEditable(txtFaAuditDate, chkFaAudit.Checked, chkFaAudit.Checked, Not chkFaAudit.Checked)
        AuditCount("FA", txtFaAuditDate, lblFaAuditCount)
    End Sub

    Private Sub txtFaAuditDate_TextBoxValidated(ByVal sender As System.Object, ByVal e As SasControls.DataValidationArgs) Handles txtFaAuditDate.TextBoxValidated

        AuditCount("FA", txtFaAuditDate, lblFaAuditCount)
    End Sub

    ''' <summary>
    ''' NG audit. The chkNgClear handler also calls this directly when Clear is checked.
    ''' </summary>
    Private Sub chkNgAudit_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkNgAudit.CheckStateChangedByUser

        ControlEditable(txtNgAuditDate, chkNgAudit.Checked, chkNgAudit.Checked, Not chkNgAudit.Checked)
        AuditCount("NG", txtNgAuditDate, lblNgAuditCount)
    End Sub

    Private Sub txtNgAuditDate_TextBoxValidated(ByVal sender As System.Object, ByVal e As SasControls.DataValidationArgs) Handles txtNgAuditDate.TextBoxValidated

        AuditCount("NG", txtNgAuditDate, lblNgAuditCount)
    End Sub

    ''' <summary>
    ''' HR audit. The chkHrClear handler also calls this directly when Clear is checked.
    ''' </summary>
    Private Sub chkHRAudits_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkHRAudits.CheckStateChangedByUser

        ControlEditable(txtHrAuditDate, chkHRAudits.Checked, chkHRAudits.Checked, Not chkHRAudits.Checked)
        AuditCount("HR", txtHrAuditDate, lblHrAuditEntries)
    End Sub

    Private Sub txtHrAuditDate_TextBoxValidated(ByVal sender As System.Object, ByVal e As SasControls.DataValidationArgs) Handles txtHrAuditDate.TextBoxValidated

        AuditCount("HR", txtHrAuditDate, lblHrAuditEntries)
    End Sub

    ''' <summary>
    ''' The method name's chkRWAudit casing differs from the control, but the Handles clause binds
    ''' it to chkRwAudit.
    ''' </summary>
    Private Sub chkRWAudit_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkRwAudit.CheckStateChangedByUser

        ControlEditable(txtRwAuditDate, chkRwAudit.Checked, chkRwAudit.Checked, Not chkRwAudit.Checked)
        AuditCount("RW", txtRwAuditDate, lblRwAuditCount)
    End Sub

    Private Sub txtRwAuditDate_TextBoxValidated(ByVal sender As System.Object, ByVal e As SasControls.DataValidationArgs) Handles txtRwAuditDate.TextBoxValidated

        AuditCount("RW", txtRwAuditDate, lblRwAuditCount)
    End Sub

    ''' <summary>
    ''' Asks su_AuditCount for the count of one module's audit rows, using the date entry as the
    ''' cutoff. The result row goes to RecordCount, which writes "Total Entries: n" into lbl.
    ''' </summary>
    Private Sub AuditCount(ByVal ModuleID As String, ByVal suEntry1 As SuDateEntry, ByVal lbl As Label)
        Try
            ' p1(1) declares two slots, index 0 and 1, one for each parameter below.
            Dim p1(1) As SqlClient.SqlParameter

            ' @ChangedDate starts as DBNull, so an empty entry sends no date and the procedure
            ' decides what a missing cutoff counts.
            p1(0) = New SqlClient.SqlParameter("@ChangedDate", DBNull.Value)
            p1(1) = New SqlClient.SqlParameter("@Module", ModuleID)

            ' Only blank text counts as no date. Any other text is read through DateValue.
            If suEntry1.TextBoxText <> "" Then
                p1(0).Value = suEntry1.DateValue
            End If
            ' Any failure in the query or the label update is swallowed here, so the label keeps
            ' its previous count.
            RecordCount(lbl, BusLayer.GetDataRow(SU.Procedures.Count.su_AuditCount.ToString, p1))

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Table overload. It reads the RecordCount column through EVDERELNumbers.IntegerValue and
    ''' formats it with thousands separators. For example, 1234567 with caption "Total Invoices"
    ''' gives "Total Invoices: 1,234,567", and 0 gives "Total Invoices: 0".
    ''' </summary>
    Private Sub RecordCount(ByVal lbl As Label, ByVal dt As DataTable, ByVal Caption As String)
        Try
            ' Errors are swallowed, so a table that cannot be read leaves the label text as it
            ' was.
            lbl.Text = Caption & ": " & EVDERELNumbers.IntegerValue(dt, "RecordCount").ToString("#,##0")

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Row overload with a caption. It has the same format as the table overload but reads the
    ''' RecordCount column of one given row.
    ''' </summary>
    Private Sub RecordCount(ByVal lbl As Label, ByVal dr As DataRow, ByVal Caption As String)
        Try
            lbl.Text = Caption & ": " & EVDERELNumbers.IntegerValue(dr, "RecordCount").ToString("#,##0")

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Caption-less row overload, used for the audit counts in EditAdditional and AuditCount. The
    ''' caption is fixed to "Total Entries".
    ''' </summary>
    Private Sub RecordCount(ByVal lbl As Label, ByVal dr As DataRow)
        Try
            lbl.Text = "Total Entries: " & EVDERELNumbers.IntegerValue(dr, "RecordCount").ToString("#,##0")

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Runs before chkHrClear changes. Only the move from unchecked to checked is gated, and only
    ''' when the customer has the HR_9702 module. If F5KeyValidate returns False, the change is
    ''' cancelled and the box stays unchecked. Clearing the box is never gated.
    ''' </summary>
    Private Sub chkHrClear_BeforeCheckStateChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles chkHrClear.BeforeCheckStateChanged
        Try

            If Not Me.chkHrClear.Checked Then
                If SystemSettings.CustomerHasModule(SU.LookUpValues.Modules.HR_9702.ToString, False) Then
                    If Me.F5KeyValidate = False Then
                        ' Setting e.Cancel stops the check before CheckStateChangedByUser runs its
                        ' child updates.
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub chkHrClear_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkHrClear.CheckStateChangedByUser
        Try
            ' Each child receives Not chkHrClear.Checked, False and chkHrClear.Checked. This
            ' mirrors the argument pattern the audit handlers pass for their date entries, so
            ' checking and clearing Clear swap the children's state.
            ControlEditable(chkHRBenefits, Not chkHrClear.Checked, False, chkHrClear.Checked)
            ControlEditable(chkHRChecklists, Not chkHrClear.Checked, False, chkHrClear.Checked)
            ControlEditable(chkHRAudits, Not chkHrClear.Checked, False, chkHrClear.Checked)
            ControlEditable(chkHrTraining, Not chkHrClear.Checked, False, chkHrClear.Checked)

            'if hr clear is check, update the child controls so global value gets set
            If chkHrClear.Checked Then
                ' Calling the child handlers directly runs the same logic as a user click. They
                ' receive Nothing for e, so any of them that reads e would fail inside this Try
                ' and be swallowed. The chkHRAudits handler, for one, recounts HR audit entries
                ' for the current cutoff.
                chkHRBenefits_CheckStateChangedByUser(chkHRBenefits, Nothing)
                chkHRChecklists_CheckStateChangedByUser(chkHRChecklists, Nothing)
                chkHRAudits_CheckStateChangedByUser(chkHRAudits, Nothing)
                chkHrTraining_CheckStateChangedByUser(chkHrTraining, Nothing)
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Same gate as chkHrClear, keyed on the NoGo_9702 module. Only checking the box can be
    ''' cancelled.
    ''' </summary>
    Private Sub chkNgClear_BeforeCheckStateChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles chkNgClear.BeforeCheckStateChanged
        Try

            If Not Me.chkNgClear.Checked Then
                If SystemSettings.CustomerHasModule(SU.LookUpValues.Modules.NoGo_9702.ToString, False) Then
                    If Me.F5KeyValidate = False Then
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub chkNgClear_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkNgClear.CheckStateChangedByUser
        Try
            ' NG children get the same inverse-argument pattern as the HR children.
            ControlEditable(chkNgPackage, Not chkNgClear.Checked, False, chkNgClear.Checked)
            ControlEditable(chkNgAudit, Not chkNgClear.Checked, False, chkNgClear.Checked)

            'if Ng clear is check, update the child controls so global value gets set
            If chkNgClear.Checked Then
                ' Replays both NG child handlers with Nothing as e. The chkNgAudit handler
                ' recounts NG audit entries.
                chkNgPackage_CheckStateChangedByUser(chkNgPackage, Nothing)
                chkNgAudit_CheckStateChangedByUser(chkNgAudit, Nothing)
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Same gate as chkHrClear, keyed on the FixedAssets_9702 module.
    ''' </summary>
    Private Sub chkFaClear_BeforeCheckStateChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles chkFaClear.BeforeCheckStateChanged
        Try

            If Not Me.chkFaClear.Checked Then
                If SystemSettings.CustomerHasModule(SU.LookUpValues.Modules.FixedAssets_9702.ToString, False) Then
                    If Me.F5KeyValidate = False Then
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub chkFaClear_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkFaClear.CheckStateChangedByUser
        Try

            ' FA children get the same inverse-argument pattern as the HR children.
            ControlEditable(chkFADisposed, Not chkFaClear.Checked, False, chkFaClear.Checked)
            ControlEditable(chkFaAudit, Not chkFaClear.Checked, False, chkFaClear.Checked)

            'if Fa clear is check, update the child controls so globle value gets set
            If chkFaClear.Checked Then
                ' Replays both FA child handlers with Nothing as e. The chkFaAudit handler
                ' recounts FA audit entries.
                chkFADisposed_CheckStateChangedByUser(chkFADisposed, Nothing)
                chkFaAudit_CheckStateChangedByUser(chkFaAudit, Nothing)
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Purge-area checkboxes follow the audit pattern. Instead of su_AuditCount, they count through
    ''' PurgeCount, passing the table name, date entry, label and caption.
    ''' </summary>
    Private Sub chkSuSystemLog_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkSuSystemLog.CheckStateChangedByUser

        ControlEditable(txtSuSystemLogDate, chkSuSystemLog.Checked, chkSuSystemLog.Checked, Not chkSuSystemLog.Checked)
        PurgeCount(SU.Tables.SystemLog.ToString, txtSuSystemLogDate, lblSuSystemLogCount, "Total Entries")
    End Sub

    Private Sub txtSuSystemLogDate_TextBoxValidated(ByVal sender As System.Object, ByVal e As SasControls.DataValidationArgs) Handles txtSuSystemLogDate.TextBoxValidated

        ' The caption must match the one EditAdditional uses for this label, or the wording
        ' changes once a date is validated.
        PurgeCount(SU.Tables.SystemLog.ToString, txtSuSystemLogDate, lblSuSystemLogCount, "Total Entries")
    End Sub

    Private Sub chkSuUserActivity_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkSuUserActivity.CheckStateChangedByUser

        ControlEditable(txtSuUserActvityDate, chkSuUserActivity.Checked, chkSuUserActivity.Checked, Not chkSuUserActivity.Checked)
        PurgeCount(SU.Tables.UserLogActivity.ToString, txtSuUserActvityDate, lblUserActivityTotal, "Total Entries")
    End Sub

    Private Sub txtSuUserActvityDate_TextBoxValidated(ByVal sender As System.Object, ByVal e As SasControls.DataValidationArgs) Handles txtSuUserActvityDate.TextBoxValidated

        PurgeCount(SU.Tables.UserLogActivity.ToString, txtSuUserActvityDate, lblUserActivityTotal, "Total Entries")
    End Sub

    ''' <summary>
    ''' Cleared-check purges count CheckHistory against the month chosen in txtGlCheckRecMonth. That
    ''' month's search list is su_PurgeDates table 0.
    ''' </summary>
    Private Sub chkGlClearedChecks_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkGlClearedChecks.CheckStateChangedByUser

        ControlEditable(txtGlCheckRecMonth, chkGlClearedChecks.Checked, chkGlClearedChecks.Checked, Not chkGlClearedChecks.Checked)
        PurgeCount(SU.Tables.CheckHistory.ToString, txtGlCheckRecMonth, lblGlCheckTotal, "Cleared Checks")
    End Sub

    Private Sub txtGlCheckRecMonth_TextBoxValidated(ByVal sender As System.Object, ByVal e As SasControls.DataValidationArgs) Handles txtGlCheckRecMonth.TextBoxValidated

        PurgeCount(SU.Tables.CheckHistory.ToString, txtGlCheckRecMonth, lblGlCheckTotal, "Cleared Checks")
    End Sub

    ''' <summary>
    ''' Unlike the other checkboxes, this one only toggles the entry and does not recount. The
    ''' ArTransactions count changes only when the fiscal-year-end entry is validated.
    ''' </summary>
    Private Sub chkGlAnnualReports_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkGlAnnualReports.CheckStateChangedByUser

        ControlEditable(txtGLArFiscalYearEnd, chkGlAnnualReports.Checked, chkGlAnnualReports.Checked, Not chkGlAnnualReports.Checked)
    End Sub

    Private Sub txtGLArFiscalYearEnd_TextBoxValidated(ByVal sender As System.Object, ByVal e As SasControls.DataValidationArgs) Handles txtGLArFiscalYearEnd.TextBoxValidated

        ' The caption here is "Total Records", while EditAdditional first shows this label as
        ' "Total Entries".
        PurgeCount(SU.Tables.ArTransactions.ToString, txtGLArFiscalYearEnd, lblGlArCount, "Total Records")
    End Sub

    Private Sub chkApInvoices_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkApInvoices.CheckStateChangedByUser

        ControlEditable(txtApInvoiceMonth, chkApInvoices.Checked, chkApInvoices.Checked, Not chkApInvoices.Checked)
        ' The purge-option entry is toggled with the month entry, but only the month is passed to
        ' PurgeCount, so changing the option does not recount.
        ControlEditable(txtApInvoicePurgeOption, chkApInvoices.Checked, chkApInvoices.Checked, Not chkApInvoices.Checked)
        PurgeCount(SU.Tables.ApInvoice.ToString, txtApInvoiceMonth, lblApInvoices, "Total Invoices")
    End Sub

    Private Sub txtApInvoiceMonth_TextBoxValidated(ByVal sender As System.Object, ByVal e As SasControls.DataValidationArgs) Handles txtApInvoiceMonth.TextBoxValidated

        PurgeCount(SU.Tables.ApInvoice.ToString, txtApInvoiceMonth, lblApInvoices, "Total Invoices")
    End Sub

    ''' <summary>
    ''' 1099 purges count P1099Bin against txtAp1099Date. Its search list is su_PurgeDates table 10,
    ''' sorted by Date_c.
    ''' </summary>
    Private Sub chkAp1099s_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkAp1099s.CheckStateChangedByUser

        ControlEditable(txtAp1099Date, chkAp1099s.Checked, chkAp1099s.Checked, Not chkAp1099s.Checked)
        PurgeCount(SU.Tables.P1099Bin.ToString, txtAp1099Date, lblAp1099s, "Total 1099s")
    End Sub

    Private Sub txtAp1099Date_TextBoxValidated(ByVal sender As System.Object, ByVal e As SasControls.DataValidationArgs) Handles txtAp1099Date.TextBoxValidated

        ' Recounts 1099s with the validated date and keeps the "Total 1099s" caption set in
        ' EditAdditional.
        PurgeCount(SU.Tables.P1099Bin.ToString, txtAp1099Date, lblAp1099s, "Total 1099s")
    End Sub


End Class
