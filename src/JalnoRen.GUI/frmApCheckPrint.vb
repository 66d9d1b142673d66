' Drives the accounts-payable check printing screen for one batch, which has a batch tab, a checks
' tab and a negative-checks tab. Once a batch is picked, NegativeChecks decides whether the
' negative tab must be handled first; saving there or saving batch changes that invalidate checks
' runs CompileChecks, which rebuilds the batch's checks and calls RefreshScreen. RefreshScreen
' reloads the account and vendor lookups and mdvChecks, and CheckCount filters mdvChecks to report
' a count, fill in the ending check number and load the account's report settings. RunReport
' assigns check numbers to the filtered rows, then prints through the report runner or writes a
' check file. Option Compare Text makes the form's string = and > comparisons case-insensitive.
Option Compare Text
Imports JalnoRen.Interfaces
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.SasControls
Imports JalnoRen.Business
Imports NortaNix
Imports ColumnFilter = NortaNix.ColumnFilter
Imports EVDEREL

Public Class frmApCheckPrint
    Inherits frmApMaint

#Region "Members"
    ''' <summary>
    ''' Set by SaveChangesQuestion and read by SaveDone; True means the batch's checks must be
    ''' recompiled after a successful save.
    ''' </summary>
    Dim mbolRefigureCheckKeys As Boolean = False
    ''' <summary>
    ''' Read from the report header in CheckCount; decides whether the printer and screen tools or
    ''' the check-file tool are shown.
    ''' </summary>
    Protected _CheckWritingSoftware As Boolean = False
    ''' <summary>
    ''' Checking account key that CheckCount last loaded report settings for, so they are only read
    ''' again when the chosen account changes.
    ''' </summary>
    Dim _CheckingAccountKey As Integer = 0
    ''' <summary>
    ''' Report key read from the checking account row through the field named by mintWizardField;
    ''' passed to the report runner and to CreateCheckFile.
    ''' </summary>
    Protected _ReportKey As Integer = 0
    ''' <summary>
    ''' Stays 55 until a report header is read, then comes from that header; sent to the report as
    ''' its maximum text width parameter.
    ''' </summary>
    Protected _MaximumTextWidth As Integer = 55
    ''' <summary>
    ''' Rebuilt by RefreshScreen, filtered by CheckCount, and handed to AssignCheckNumbers as a new
    ''' view with the same filter and sort.
    ''' </summary>
    Protected mdvChecks As New DataView
    ''' <summary>
    ''' Filled by NegativeChecks and bound to grdInvoices whenever the negative tab is active.
    ''' </summary>
    Protected _NegativeChecks As New DataView
    Protected mintCheckType As SU.LookUpValues.CheckTypes = SU.LookUpValues.CheckTypes.Check
    Protected mstrCheckTypeForReport As String = "Check"
    Protected mintWizardField As SU.Fields = SU.Fields.ReportForChecksKey
    ''' <summary>
    ''' Used in messages with "s" or "(s)" appended, for example "There are no checks in this
    ''' batch."
    ''' </summary>
    Protected mstrCheckTypeDescription As String = "check"
    ''' <summary>
    ''' True only while CompileChecks runs, so SaveChangesQuestion returns None instead of asking
    ''' during the compile.
    ''' </summary>
    Private _CompilingChecks As Boolean = False
#End Region

#Region "Methods"

    ''' <summary>
    ''' Binds the business layer to the tab control and check-print data control, defaults the check
    ''' date to today, and limits the batch search to unposted batches of the sort-check type.
    ''' </summary>
    Private Sub frmApCheckPrint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(tcChecks)
        dcCheckPrint.BusLayer = BusLayer
        txtCheckDate.DefaultText = Date.Today.ToString("MM/dd/yyyy")
        SearchParameters = New System.Data.SqlClient.SqlParameter() _
                {New System.Data.SqlClient.SqlParameter("@BatchType", SU.LookUpValues.BatchTypes.SortCheckBatches.ToString), _
                New System.Data.SqlClient.SqlParameter("@BatchTypeLkUpKey", SU.LookUpValues.BatchTypes.SortCheckBatches), _
                New System.Data.SqlClient.SqlParameter("@Posted", False)}

        ' grdInvoices gets the negative tab's key as its data group, the same name
        ' SelectedTabGroupName returns for that tab.
        grdInvoices.GroupByInitialize("[caption] : [value]", True, True)
        grdInvoices.DataGroup = tpNegativeChecks.Tab.Key
    End Sub
    ''' <summary>
    ''' On the negative-checks tab, saves the grid rows against the batch row; on success the data
    ''' control returns to its main group and the checks are recompiled, and the function then
    ''' returns the default DialogResult, None. A failed save shows the error and returns Cancel.
    ''' Every other tab uses the base save.
    ''' </summary>
    Protected Overrides Function DataSave(ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
        Select Case tcChecks.SelectedTab.Key
            Case tpNegativeChecks.Tab.Key
                Dim results As UpdateResults = BusLayer.SaveDataset(grdInvoices, dcMainDataControl.EditDataRow)
                If results.ErrorNumber = 0 Then
                    dcMainDataControl.DataGroup = dcMainDataControl.MainDataGroup
                    CompileChecks()
                Else
                    StatusMessage("Error saving data.", True, results.ResultMessage)
                    Return System.Windows.Forms.DialogResult.Cancel
                End If
            Case Else
                Return MyBase.DataSave(Clear)
        End Select
    End Function

    ''' <summary>
    ''' On the checks tab, stops early if the batch has negative checks, because NegativeChecks has
    ''' already switched to that tab. Otherwise it reloads the lookups and points check-number
    ''' validation at the batch key. The batch key is then stored as the saved ApCheckBatch setting
    ''' before the base handler runs.
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            Select Case tcChecks.SelectedTab.Key
                Case tpChecks.Tab.Key
                    ' This early exit also skips storing the saved setting and the base
                    ' EditAdditional call.
                    If NegativeChecks() Then
                        Exit Sub
                    End If
                    RefreshScreen()
                    txtStartingCheckNumber.ValidationInformation = dcMainDataControl.PrimaryKey
                Case tpNegativeChecks.Tab.Key
                    grdInvoices.DataView = _NegativeChecks
            End Select
            Dim savedSettings As dsSavedSettings = New dsSavedSettings
            savedSettings.SaveSetting(dsSavedSettings.Fields.ApCheckBatch, dcMainDataControl.PrimaryKey)
            savedSettings.Dispose()
            MyBase.EditAdditional(e)
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Clears the five selection controls, reloads the checking-account lookup for this batch and
    ''' check type, and rebuilds the vendor lookups and mdvChecks from one ChecksToPrint table. It
    ''' ends by re-filtering the vendors and recounting.
    ''' </summary>
    Private Sub RefreshScreen()
        Try
            txtCheckingAccountKey.NewData()
            txtStartingCheckNumber.NewData()
            txtEndingCheckNumber.NewData()
            txtStartingVendorKey.NewData()
            txtEndingVendorKey.NewData()
            Dim CountParams As System.Data.SqlClient.SqlParameter() = {New System.Data.SqlClient.SqlParameter("@BatchKey", dcMainDataControl.PrimaryKey), New System.Data.SqlClient.SqlParameter("@CheckTypeLkUpKey", mintCheckType)}
            txtCheckingAccountKey.SearchDataView = BusLayer.GetDataView(SU.Procedures.Count.CheckWriterBatchSelect.ToString, CountParams)
            Dim dvChecks As DataTable
            dvChecks = CType(BusLayer, AccountsPayable).ChecksToPrint(EVDERELNumbers.IntegerValue(dcMainDataControl.PrimaryKey), mintCheckType, Nothing)
            txtStartingVendorKey.SearchDataView = New DataView(dvChecks)
            ' Both vendor lookups list only rows that already carry a CHKNumber, which is the same
            ' condition CheckCount always adds to mdvChecks.
            txtStartingVendorKey.SearchDataView.RowFilter = SU.Fields.CHKNumber.ToString & " Is Not Null"
            txtStartingVendorKey.SearchDataView.Sort = SU.Fields.VendorKey.ToString
            txtEndingVendorKey.SearchDataView = New DataView(dvChecks)
            txtEndingVendorKey.SearchDataView.RowFilter = SU.Fields.CHKNumber.ToString & " Is Not Null"
            txtStartingVendorKey.SearchDataView.Sort = SU.Fields.VendorKey.ToString
            ' mdvChecks is left unfiltered here; CheckCount sets its RowFilter.
            mdvChecks = New DataView(dvChecks)
            mdvChecks.Sort = SU.Fields.VendorKey.ToString
            dvChecks.Dispose()
            If Not txtCheckingAccountKey.SearchDataView Is Nothing Then
                ' When the batch draws on exactly one checking account, that account is chosen
                ' automatically as a full search, so the user can go straight to the check number.
                If txtCheckingAccountKey.SearchDataView.Count = 1 Then
                    txtCheckingAccountKey.ChangeData(EVDERELNumbers.IntegerValue(txtCheckingAccountKey.SearchDataView, SU.Fields.CheckingAccountKey.ToString), "", "", "", ValidationCodes.FullSearch)
                End If
            End If
            VendorFilters()
            CheckCount()
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function
    ''' <summary>
    ''' With no search row supplied, the batch search is opened. With a row, that batch is loaded
    ''' and the form moves to the checks tab ready for an account.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            bolFormDataIsLoaded = FormDataIsLoaded
            If SearchDataRow Is Nothing Then
                MainSearch()
            Else
                LoadSearchDataRow()
                tpChecks.Tab.Selected = True
                txtCheckingAccountKey.Focus()
                CheckCount()
            End If
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Records whether the form was already busy so the Finally block clears only a busy state this
    ''' call set itself.
    ''' </summary>
    Protected Overrides Sub MainSearch()
        Dim boolFormBusy As Boolean = FormIsBusy()
        Try
            FormBusy(True, "Search loading...")
            Select Case dcMainDataControl.Search()
                ' A newly added batch stops here, but the Finally block still runs and recounts.
                Case SearchSelection.Added
                    Exit Sub
                Case SearchSelection.Selected
                    ' DoEvents lets the selected batch finish loading before the negative-check
                    ' query uses its primary key.
                    System.Windows.Forms.Application.DoEvents()
                    If Not NegativeChecks() Then
                        tpChecks.Tab.Selected = True
                        txtCheckingAccountKey.Focus()
                    End If
                Case SearchSelection.Clear, SearchSelection.Closed, SearchSelection.EmptySearch
                    ' Do nothing
            End Select
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            If Not boolFormBusy Then
                FormBusy(False)
            End If
            System.Windows.Forms.Application.DoEvents()
            ' Recounting is skipped while closing and while the negative tab is showing, because
            ' the checks there have not been compiled yet.
            If Not FormIsClosing AndAlso Not tcChecks.SelectedTab.Key = tpNegativeChecks.Tab.Key Then
                CheckCount()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Queries the batch's rows for the negative checking-account fund type. When any exist, the
    ''' negative tab is shown and selected and True is returned; when none exist, the tab is hidden
    ''' and the function returns its default, False.
    ''' </summary>
    Private Function NegativeChecks() As Boolean
        _NegativeChecks = BusLayer.GetDataView(SU.Procedures.[Select].CheckWriterNegativeBatches.ToString, New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@BatchKey", dcMainDataControl.PrimaryKey), New System.Data.SqlClient.SqlParameter("@CheckingAccountFundTypeLkUpKey", SU.LookUpValues.CheckingAccountFundTypes.Negative)})
        If _NegativeChecks.Count > 0 Then
            NegativeChecks = True
            tpNegativeChecks.Tab.Visible = True
            tpNegativeChecks.Tab.Selected = True
        Else
            tpNegativeChecks.Tab.Visible = False
        End If
    End Function

    ''' <summary>
    ''' Closes the form when the search is cancelled and no batch is loaded, since a primary key of
    ''' 0 means there is nothing to show.
    ''' </summary>
    Protected Overrides Sub MainSearchCanceled()
        If dcMainDataControl.PrimaryKey = 0 Then
            FormIsClosing = True
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Returns None at once during CompileChecks. Otherwise it takes the base answer, and on Yes
    ''' decides whether the save invalidates assigned checks. A new batch always does. An existing
    ''' one does if a selected sub-batch has no ExportKey, an unselected one has an ExportKey, the
    ''' direct-deposit box differs from the stored Override value, or the check date changed. On a
    ''' hit the user must confirm the reprint: No reverts the edits and returns No, and Yes flags
    ''' the checks for recompiling.
    ''' </summary>
    Protected Overrides Function SaveChangesQuestion(ByVal bolAsk As Boolean, ByVal strHeading As String, ByVal strQuestion As String, ByVal MessageBoxButton As System.Windows.Forms.MessageBoxButtons) As System.Windows.Forms.DialogResult
        If _CompilingChecks Then
            Return Windows.Forms.DialogResult.None
        End If
        SaveChangesQuestion = MyBase.SaveChangesQuestion(bolAsk, strHeading, strQuestion, MessageBoxButton)
        Dim boolAsk As Boolean = False
        Try
            If SaveChangesQuestion = Windows.Forms.DialogResult.Yes Then
                If dcMainDataControl.DataIsNew Then
                    mbolRefigureCheckKeys = True
                Else
                    mbolRefigureCheckKeys = False
                    Dim dv As DataView
                    dv = New DataView
                    dv.Table = grdSelect.DataView.Table
                    ' Example: a sub-batch row ticked (Selected = 1) with a null ExportKey is
                    ' newly added to the batch, so its invoices have no checks yet.
                    dv.RowFilter = SU.Fields.Selected.ToString & "=1 And " & SU.Fields.ExportKey.ToString & " Is Null"
                    If dv.Count > 0 Then
                        boolAsk = True
                        ' One hit is enough, so Exit Try skips the remaining tests.
                        Exit Try
                    End If
                    ' The reverse case: a row with an ExportKey has been unticked, so its invoices
                    ' would have to be removed from checks that already exist.
                    dv.RowFilter = SU.Fields.Selected.ToString & "=0 And not " & SU.Fields.ExportKey.ToString & " Is Null"
                    If dv.Count > 0 Then
                        boolAsk = True
                        Exit Try
                    End If
                    dv = Nothing
                    If chkDirectDeposit.Checked <> EVDERELMisc.BooleanValue(dcMainDataControl.EditDataRow, SU.Fields.Override.ToString) Then
                        boolAsk = True
                        Exit Try
                    End If
                    If EVDERELDates.DateValue(txtCheckDate.Text) <> EVDERELDates.DateValue(dcMainDataControl.EditDataRow, SU.Fields.CheckDate.ToString, False, False) Then
                        boolAsk = True
                        Exit Try
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        If boolAsk Then
            Dim results As DialogResult
            results = System.Windows.Forms.MessageBox.Show("These changes require all checks and direct deposit stubs to be reprinted. Do you want to continue?", SystemSettings.ApplicationTitle, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question)
            If results = Windows.Forms.DialogResult.No Then
                SaveChangesQuestion = Windows.Forms.DialogResult.No
                ' Reverting the changes keeps the form in line with the stored batch once the save
                ' is declined.
                dcMainDataControl.DataCancelChanges()
                boolAsk = False
            Else
                mbolRefigureCheckKeys = True
            End If
        End If
    End Function
    ''' <summary>
    ''' After an error-free save that needs new checks, CompileChecks runs and reports through
    ''' MyBase.SaveDone with its own result instead of e. A failed compile cancels the event. Every
    ''' other save goes straight to the base handler.
    ''' </summary>
    Protected Overrides Sub SaveDone(ByVal e As JalnoRen.SasControls.UpdateEventArgs)
        If e.ErrorNumber = 0 And mbolRefigureCheckKeys Then
            If Not CompileChecks() Then
                e.Cancel = True
            End If
        Else
            MyBase.SaveDone(e)
        End If
    End Sub
    ''' <summary>
    ''' Runs AssignChecksProcess for the batch with the direct-deposit choice. On success it reports
    ''' the result, moves to the checks tab, reloads the lookups and clears the changed flag,
    ''' returning True. On failure it deletes the batch, starts a new record and reports the error.
    ''' An exception also leaves the result False.
    ''' </summary>
    Private Function CompileChecks() As Boolean
        Try
            _CompilingChecks = True
            FormBusy(True, "Compiling all invoices for this batch...")
            Dim result As UpdateResults = CType(BusLayer, AccountsPayable).AssignChecksProcess(CInt(dcMainDataControl.PrimaryKey), chkDirectDeposit.Checked)
            If result.ErrorNumber = 0 Then
                MyBase.SaveDone(result)
                CompileChecks = True
                System.Windows.Forms.Application.DoEvents()
                tpChecks.Tab.Selected = True
                txtCheckingAccountKey.Focus()
                RefreshScreen()
                ' Cleared after RefreshScreen so the form is left with no pending change once the
                ' compile is finished.
                dcMainDataControl.DataIsChanged = False
            Else
                ' The failed batch is deleted entirely, and RecordNew puts the form on a blank
                ' record.
                CType(BusLayer, AccountsPayable).DeleteBatch(dcMainDataControl.EditDataRow)
                RecordNew(frmMaint.Tools.New.ToString)
                System.Windows.Forms.Application.DoEvents()
                MyBase.SaveDone(result)
            End If
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False)
            ' Reset in Finally so SaveChangesQuestion prompts normally again even if the compile
            ' threw.
            _CompilingChecks = False
        End Try
    End Function
    ''' <summary>
    ''' Marks the data invalid, with a message box and a status message, when no row in the
    ''' selection grid has Selected = 1.
    ''' </summary>
    Protected Overrides Sub ValidateDone(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            Dim dv As DataView
            dv = New DataView
            dv.Table = grdSelect.DataView.Table
            dv.RowFilter = SU.Fields.Selected.ToString & "=1"
            If dv.Count = 0 Then
                System.Windows.Forms.MessageBox.Show("There are no batches selected.", SystemSettings.ApplicationTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand)
                StatusMessage("There are no batches selected.", True)
                dcMainDataControl.DataValid = False
            End If
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' The StartCheckRegisterOver tool asks, for example, "Do you want to delete all checks?", runs
    ''' DeleteAPBatch for this batch and check type, then reloads the screen.
    ''' </summary>
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            Select Case e.Tool.Key
                Case frmMaint.Tools.StartCheckRegisterOver.ToString
                    Select Case MessageBox.Show("Do you want to delete all " & mstrCheckTypeDescription & "s?", SystemSettings.ApplicationTitle, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question)
                        Case Windows.Forms.DialogResult.Yes
                            Dim DeleteParams As System.Data.SqlClient.SqlParameter() = {New System.Data.SqlClient.SqlParameter("@BatchKey", dcMainDataControl.PrimaryKey), New System.Data.SqlClient.SqlParameter("@CheckTypeLkUpKey", mintCheckType)}
                            BusLayer.ExecuteStoredProcedure(SU.Procedures.Process.DeleteAPBatch.ToString, DeleteParams)
                            RefreshScreen()
                    End Select
            End Select
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Shows the record toolbar on the batch and negative tabs and the report toolbar on the checks
    ''' tab. Entering the checks tab first checks for negative checks again; if any exist, the
    ''' negative tab has already been selected, so the rest of this branch is skipped.
    ''' </summary>
    Protected Overrides Sub SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs)
        Try
            Select Case e.Tab.Key
                Case tpBatch.Tab.Key
                    barMenu.Toolbars(frmMaint.ToolBars.mnuRecord.ToString).Visible = True
                    barMenu.Toolbars(frmMaint.ToolBars.mnuRunReport.ToString).Visible = False
                Case tpChecks.Tab.Key
                    If NegativeChecks() Then
                        Exit Sub
                    End If
                    barMenu.Toolbars(frmMaint.ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(frmMaint.ToolBars.mnuRunReport.ToString).Visible = True
                    txtCheckingAccountKey.Focus()
                Case tpNegativeChecks.Tab.Key
                    barMenu.Toolbars(frmMaint.ToolBars.mnuRecord.ToString).Visible = True
                    barMenu.Toolbars(frmMaint.ToolBars.mnuRunReport.ToString).Visible = False
                    ' Rebinds the grid to the latest result of NegativeChecks.
                    grdInvoices.DataView = _NegativeChecks
                    ' Binding the grid must not count as an unsaved edit.
                    dcMainDataControl.DataIsChanged = False
                    StatusMessage("")
            End Select
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' The negative tab uses its own group name, the same string given to grdInvoices.DataGroup at
    ''' load; every other tab returns an empty group name.
    ''' </summary>
    Protected Overrides Function SelectedTabGroupName(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs) As String
        Select Case e.Tab.Key
            Case tpNegativeChecks.Tab.Key
                Return tpNegativeChecks.Tab.Key
            Case Else
                Return ""
        End Select
    End Function
    ''' <summary>
    ''' A new, unsaved batch is simply closed without a prompt. A stored batch is deleted through
    ''' the business layer, after confirmation when Ask is True; the form closes only when the
    ''' delete returns error number 0.
    ''' </summary>
    Protected Overrides Sub DeleteBatch(ByVal Ask As Boolean)
        Try
            If dcMainDataControl.DataIsNew Then
                dcMainDataControl.DataIsChanged = False
                FormIsClosing = True
                Me.Close()
            Else
                If Not Ask OrElse System.Windows.Forms.MessageBox.Show("Do you want to delete this batch?", SystemSettings.ApplicationTitle, Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Dim results As UpdateResults = CType(BusLayer, AccountsPayable).DeleteBatch(dcMainDataControl.EditDataRow)
                    If results.ErrorNumber <> 0 Then
                        MessageBox.Show("Unable to delete batch.", SystemSettings.ApplicationTitle)
                    Else
                        dcMainDataControl.DataIsChanged = False
                        FormIsClosing = True
                        Me.Close()
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' The search on the starting check number is handled here; every other control falls back to
    ''' the base search.
    ''' </summary>
    Protected Overrides Function SearchHandled(ByVal ctl As System.Windows.Forms.Control) As Boolean
        If ctl Is txtStartingCheckNumber Then
            CheckNumberSearch()
            Return True
        End If
        Return MyBase.SearchHandled(ctl)
    End Function
    ''' <summary>
    ''' The business layer runs the check-number search using the account and starting-number
    ''' controls; only a True result refreshes the vendor filters and the count.
    ''' </summary>
    Private Sub CheckNumberSearch()
        Try
            FormBusy(True)
            If DirectCast(BusLayer, AccountsPayable).CheckNumberSearch(dcMainDataControl.PrimaryKey, mintCheckType, txtCheckingAccountKey, txtStartingCheckNumber) Then
                VendorFilters()
                CheckCount()
            End If
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False)
        End Try
    End Sub
    Private Sub txtStartingCheckNumber_SearchClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtStartingCheckNumber.SearchClick
        CheckNumberSearch()
    End Sub
    ''' <summary>
    ''' A different checking account changes both the vendor lists and the filter on mdvChecks.
    ''' </summary>
    Private Sub txtCheckingAccountKey_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtCheckingAccountKey.TextBoxValidated
        VendorFilters()
        CheckCount()
    End Sub
    Private Sub txtStartingCheckNumber_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtStartingCheckNumber.TextBoxValidated
        ' Runs only after a full-search validation. An invalid number marks the data invalid, but
        ' the count still runs so the ending check number is recomputed.
        If txtStartingCheckNumber.ValidCode = ValidationCodes.FullSearch Then
            If Not DirectCast(BusLayer, AccountsPayable).ValidateCheckNumber(dcMainDataControl.PrimaryKey, mintCheckType, mstrCheckTypeDescription, txtCheckingAccountKey, txtStartingCheckNumber) Then
                dcMainDataControl.DataValid = False
            End If
            CheckCount()
        End If
    End Sub
    ''' <summary>
    ''' Filters mdvChecks from the account and vendor range, shows a count in the status bar, sets
    ''' the ending check number, and reloads report settings when the account changes. The value is
    ''' assigned only when at least one filter field is filled; every other path returns the default
    ''' 0, which RunReport reads as nothing to print.
    ''' </summary>
    Protected Overridable Function CheckCount() As Integer
        ' A Static local in an instance method, so there is one flag per form. RefreshScreen ends
        ' by calling CheckCount, and CheckCount may call RefreshScreen, so the inner call returns
        ' 0 immediately.
        Static mbolFormUpdating As Boolean = False
        If mbolFormUpdating Then
            Exit Function
        Else
            mbolFormUpdating = True
            Try
                If FormIsClosing Then
                    Exit Try
                End If
                If dcMainDataControl.DataIsNew Then
                    StatusMessage("")
                    Exit Try
                Else
                    ' An empty account lookup triggers one reload; if it is still empty, the batch
                    ' has no checks of this type.
                    If txtCheckingAccountKey.SearchDataView Is Nothing OrElse txtCheckingAccountKey.SearchDataView.Count = 0 Then
                        RefreshScreen()
                        If txtCheckingAccountKey.SearchDataView Is Nothing OrElse txtCheckingAccountKey.SearchDataView.Count = 0 Then
                            StatusMessage("There are no " & mstrCheckTypeDescription & "s in this batch.")
                            Exit Try
                        End If
                    End If
                    Dim strWhere As New System.Text.StringBuilder
                    Dim boolClear As Boolean = False
                    Dim bolCheckKeyChanged As Boolean = False
                    If txtCheckingAccountKey.TextBoxText > "" Then
                        ' Apostrophes are doubled for the RowFilter literal. Example: account OPER
                        ' with both vendor keys filled gives "CheckingAccount='OPER'  And
                        ' VendorKey >= … And VendorKey <= … And CHKNumber Is not Null".
                        EVDERELStrings.StringBuilderAppend(strWhere, "", " And ", SU.Fields.CheckingAccount.ToString & "='" & txtCheckingAccountKey.TextBoxText.Replace("'", "''") & "' ")
                        If _CheckingAccountKey <> EVDERELNumbers.IntegerValue(txtCheckingAccountKey.PrimaryKeyValue) Then
                            bolCheckKeyChanged = True
                        End If
                    End If
                    If txtStartingVendorKey.TextBoxText > "" Then
                        EVDERELStrings.StringBuilderAppend(strWhere, "", " And ", SU.Fields.VendorKey.ToString & " >= " & EVDERELData.SQLExpression(txtStartingVendorKey.TextBoxText))
                    End If
                    If txtEndingVendorKey.TextBoxText > "" Then
                        EVDERELStrings.StringBuilderAppend(strWhere, "", " And ", SU.Fields.VendorKey.ToString & " <= " & EVDERELData.SQLExpression(txtEndingVendorKey.TextBoxText))
                    End If
                    ' Taken before the CHKNumber clause is added, so it is True only when the user
                    ' entered no filter at all.
                    boolClear = strWhere.Length = 0
                    EVDERELStrings.StringBuilderAppend(strWhere, "", " And ", SU.Fields.CHKNumber.ToString & " Is not Null")
                    mdvChecks.RowFilter = strWhere.ToString
                    If boolClear Then
                        ' With no filter, the status line counts rows that have a CHKNumber but no
                        ' CheckNumber yet, then the filter is put back to every row that has a
                        ' CHKNumber.
                        mdvChecks.RowFilter = strWhere.ToString & " And " & SU.Fields.CheckNumber.ToString & " Is Null"
                        StatusMessage(mdvChecks.Count.ToString & " unprinted " & mstrCheckTypeDescription & "(s).")
                        mdvChecks.RowFilter = strWhere.ToString
                    Else
                        CheckCount = mdvChecks.Count
                        StatusMessage(mdvChecks.Count.ToString & " " & mstrCheckTypeDescription & "(s) selected.")
                    End If
                    If txtStartingCheckNumber.TextBoxValue > 0 And txtCheckingAccountKey.TextBoxText > "" Then
                        ' Example: starting number 1001 with 25 filtered rows gives 1001 + 25 - 1
                        ' = 1025. The ending number is cleared unless both a starting number and
                        ' an account are given.
                        txtEndingCheckNumber.TextBoxText = (txtStartingCheckNumber.TextBoxValue + mdvChecks.Count - 1).ToString
                    Else
                        txtEndingCheckNumber.TextBoxText = ""
                    End If
                    If bolCheckKeyChanged Then
                        _CheckingAccountKey = EVDERELNumbers.IntegerValue(txtCheckingAccountKey.PrimaryKeyValue)
                        Dim CheckAccountRow, ReportDataRow As DataRow
                        CheckAccountRow = BusLayer.GetDataRow(SU.Procedures.[Select].CheckingAccount.ToString, "@Key", _CheckingAccountKey)
                        ' The account row gives the report key through mintWizardField; only a
                        ' different report key causes the header to be read for its text width and
                        ' check-writing flag.
                        If _ReportKey <> EVDERELNumbers.IntegerValue(CheckAccountRow, mintWizardField.ToString) Then
                            _ReportKey = EVDERELNumbers.IntegerValue(CheckAccountRow, mintWizardField.ToString)
                            ReportDataRow = BusLayer.GetDataRow(SU.Procedures.[Select].UpdateRWReportHeader.ToString, "@Key", _ReportKey)
                            _MaximumTextWidth = EVDERELNumbers.IntegerValue(ReportDataRow, SU.Fields.MaximumTextWidth.ToString)
                            _CheckWritingSoftware = EVDERELMisc.BooleanValue(ReportDataRow, SU.Fields.CheckWritingSoftware.ToString)
                            ' The check-writing flag chooses which tools appear: printer and
                            ' screen output, or the check-file tool.
                            mainMenuBar.Tools(frmMaint.Tools.ToPrinter.ToString).SharedProps.Visible = Not _CheckWritingSoftware
                            mainMenuBar.Tools(frmMaint.Tools.ToScreen.ToString).SharedProps.Visible = Not _CheckWritingSoftware
                            mainMenuBar.Tools(frmMaint.Tools.CheckWritingSoftware.ToString).SharedProps.Visible = _CheckWritingSoftware
                        End If
                    End If
                End If
            Catch ex As Exception
                LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
            Finally
                mbolFormUpdating = False
            End Try
        End If
    End Function
    ''' <summary>
    ''' When a vendor is picked whose lookup row belongs to a different checking account, the
    ''' account is switched to that row's account. The comparison ignores case because of Option
    ''' Compare Text.
    ''' </summary>
    Private Sub VendorKeyTextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtStartingVendorKey.TextBoxValidated, txtEndingVendorKey.TextBoxValidated
        Try
            If FormIsClosing Then
                Exit Sub
            End If
            Dim Control As SuComboEntry
            Dim Row As DataRow
            Control = CType(sender, SuComboEntry)
            If Not Control.TextBoxText = "" Then
                Row = Control.SearchDataRow
                If Not Row Is Nothing Then
                    If Not EVDERELStrings.StringValue(Row, SU.Fields.CheckingAccount.ToString) = txtCheckingAccountKey.TextBoxText Then
                        txtCheckingAccountKey.ChangeData(EVDERELNumbers.IntegerValue(Row, SU.Fields.CheckingAccountKey.ToString), "", "", "", ValidationCodes.FullSearch)
                    End If
                End If
            End If
            Control = Nothing
            VendorFilters()
            CheckCount()
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Builds one account filter, left as an empty ColumnFilter when no account is chosen, and
    ''' limits each vendor lookup by the other. The start list keeps VendorKey &lt;= the ending
    ''' value, and the end list keeps VendorKey &gt;= the starting value. Example: an ending vendor
    ''' of M limits the starting list to keys up to M within the account.
    ''' </summary>
    Private Sub VendorFilters()
        Try
            Dim CompareFilter As New ColumnFilter
            If Not txtCheckingAccountKey.TextBoxText = "" Then
                CompareFilter = New ColumnFilter(SU.Fields.CheckingAccount.ToString, FilterComparisionOperator.Equals, txtCheckingAccountKey.TextBoxText)
            End If
            VendorResetSortAndFilter(txtStartingVendorKey, txtEndingVendorKey, CompareFilter, FilterComparisionOperator.LessThanOrEqualTo)
            VendorResetSortAndFilter(txtEndingVendorKey, txtStartingVendorKey, CompareFilter, FilterComparisionOperator.GreaterThanOrEqualTo)
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub VendorResetSortAndFilter(ByVal VendorControl As SuComboEntry, ByVal CompareControl As SuComboEntry, _
                                         ByVal Filter As ColumnFilter, ByVal FilterComparisionOperator As FilterComparisionOperator)
        Try
            ' A lookup with no view or table is left alone.
            If VendorControl.SearchDataView Is Nothing OrElse VendorControl.SearchDataView.Table Is Nothing Then
                Exit Sub
            End If
            ' Old filters and grid column sorting are cleared first, so the new filters and the
            ' vendor-key sort replace them rather than adding to them.
            VendorControl.SearchColumnFilters = Nothing
            VendorControl.UltraCombo.DisplayLayout.Bands(0).SortedColumns.Clear()
            VendorControl.SearchDataView.Sort = SU.Fields.VendorKey.ToString
            If CompareControl.TextBoxText = "" Then
                VendorControl.SearchColumnFilters = New ColumnFilter() {Filter}
            Else
                VendorControl.SearchColumnFilters = New ColumnFilter() {New ColumnFilter(SU.Fields.VendorKey.ToString, FilterComparisionOperator, CompareControl.TextBoxText), Filter}
            End If
            VendorControl.FilterGrid(VendorControl.SearchColumnFilters)
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' For printer, screen or check-file output, it validates the print controls and check number,
    ''' refilters and recounts, assigns check numbers to the filtered rows, then prints and reloads.
    ''' ReportCancel discards changes and closes the form.
    ''' </summary>
    Protected Overrides Sub RunReport(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case frmMaint.Tools.ToScreen.ToString, frmMaint.Tools.ToPrinter.ToString, frmMaint.Tools.CheckWritingSoftware.ToString
                Try
                    ' Or (not OrElse) means ValidateCheckNumber runs even when DataValidate has
                    ' already failed.
                    If Not dcCheckPrint.DataValidate Or Not DirectCast(BusLayer, AccountsPayable).ValidateCheckNumber(dcMainDataControl.PrimaryKey, mintCheckType, mstrCheckTypeDescription, txtCheckingAccountKey, txtStartingCheckNumber) Then
                        StatusMessage("Data failed validation.", True)
                        Exit Sub
                    End If
                    VendorFilters()
                    If CheckCount() = 0 Then
                        MessageBox.Show("There are no " & mstrCheckTypeDescription & "s to print.")
                        Exit Sub
                    End If
                    FormBusy(True, "Printing " & mstrCheckTypeDescription & "s in progress...")
                    ' The business layer receives a new DataView over mdvChecks' table with its
                    ' current filter and sort, together with the account, the number range and the
                    ' check date.
                    Dim e1 As UpdateResults = DirectCast(BusLayer, AccountsPayable).AssignCheckNumbers(CInt(dcMainDataControl.PrimaryKey), mintCheckType, EVDERELNumbers.IntegerValue(txtCheckingAccountKey.PrimaryKeyValue), EVDERELNumbers.IntegerValue(txtStartingCheckNumber.TextBoxValue), EVDERELNumbers.IntegerValue(txtEndingCheckNumber.TextBoxValue), txtCheckDate.DateValue, New DataView(mdvChecks.Table, mdvChecks.RowFilter, mdvChecks.Sort, DataViewRowState.CurrentRows), Nothing)
                    If e1.ErrorNumber <> 0 Then
                        ' An assignment error is reported through the base SaveDone, and nothing
                        ' is printed.
                        MyBase.SaveDone(e1)
                    Else
                        PrintChecks(e.Tool.Key)
                        RefreshScreen()
                    End If
                Catch ex As Exception
                    LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
                Finally
                    FormBusy(False)
                End Try
            Case frmMaint.Tools.ReportCancel.ToString
                dcMainDataControl.DataIsChanged = False
                FormClose(False)
        End Select

    End Sub
    ''' <summary>
    ''' The check-file tool asks for a file name, defaulting to APCHECK, and writes the file only
    ''' when the dialog returns OK. The other tools pass the account, check range, check type text
    ''' and text width to the report runner.
    ''' </summary>
    Protected Overridable Sub PrintChecks(ByVal ToolKey As String)
        Dim rdReportDefaults As ReportDefaults
        Try
            Select Case ToolKey
                Case frmMaint.Tools.CheckWritingSoftware.ToString
                    dlgChecksSave.FileName = "APCHECK"
                    dlgChecksSave.Title = "Checks File Name"
                    If dlgChecksSave.ShowDialog = Windows.Forms.DialogResult.OK Then
                        CheckWritingSoftware(dlgChecksSave.FileName)
                    End If
                Case Else
                    rdReportDefaults = New ReportDefaults(FormKey)
                    rdReportDefaults.SetValues(SU.RwParameterTypes.CheckingAccountKey, txtCheckingAccountKey.TextBoxText)
                    rdReportDefaults.SetValues(SU.RwParameterTypes.BeginningCheckNumber, EVDERELNumbers.IntegerValue(txtStartingCheckNumber.TextBoxValue), EVDERELNumbers.IntegerValue(txtEndingCheckNumber.TextBoxValue))
                    rdReportDefaults.SetValues(SU.RwParameterTypes.WhatToCheck, mstrCheckTypeForReport)
                    rdReportDefaults.SetValues(SU.RwParameterTypes.MaximumTextWidth, _MaximumTextWidth)
                    PrintChecks(rdReportDefaults, _ReportKey, ToolKey)
            End Select
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Protected Overridable Sub CheckWritingSoftware(ByVal FileName As String)
        ' Uses the starting and ending check numbers currently shown on the form.
        CheckWritingSoftware(FileName, EVDERELNumbers.IntegerValue(txtStartingCheckNumber.TextBoxValue), EVDERELNumbers.IntegerValue(txtEndingCheckNumber.TextBoxValue))
    End Sub
    ''' <summary>
    ''' The business layer writes the file for this batch, account, check range, check type and
    ''' report key; a failure appears only as a status message.
    ''' </summary>
    Protected Sub CheckWritingSoftware(ByVal FileName As String, ByVal StartingCheckNumber As Integer, ByVal EndingCheckNumber As Integer)
        Dim results As UpdateResults
        results = CType(BusLayer, AccountsPayable).CreateCheckFile(FileName, CInt(dcMainDataControl.PrimaryKey), EVDERELNumbers.IntegerValue(txtCheckingAccountKey.PrimaryKeyValue), StartingCheckNumber, EndingCheckNumber, CInt(mintCheckType), _ReportKey)
        If results.ErrorNumber <> 0 Then
            StatusMessage("Error writing file", True, results.ResultMessage)
        End If
    End Sub
    ''' <summary>
    ''' Opens the report runner for the given report with email disabled and check mode on. Printer
    ''' output is chosen only for the ToPrinter tool, and screen output for any other key. Show is
    ''' modeless, so the method returns while the report window stays open.
    ''' </summary>
    Protected Sub PrintChecks(ByVal sReportDefaults As ReportDefaults, ByVal iReportKey As Integer, ByVal ToolKey As String)
        Try
            Dim frmRwRunReport As New GUI.frmRwRunReport
            frmRwRunReport.FormPermission = FormPermission
            frmRwRunReport.ParentKey = iReportKey
            frmRwRunReport.PrintDialog = PrintDlg
            frmRwRunReport.DisableEmail = True
            If ToolKey = frmMaint.Tools.ToPrinter.ToString Then
                frmRwRunReport.RunReportOnly = GUI.frmRwRunReport.ReportOnly.ToPrinter
            Else
                frmRwRunReport.RunReportOnly = GUI.frmRwRunReport.ReportOnly.ToScreen
            End If
            frmRwRunReport.ReportDefaults = sReportDefaults
            frmRwRunReport.Checks = True
            frmRwRunReport.Show()
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

#Region "Suppressed events"
    ''' <summary>
    ''' After F5KeyValidate succeeds, the data control's F5Pwd is set and an invalid check date is
    ''' validated again with no validation code.
    ''' </summary>
    Protected Overrides Sub F5Key()
        Try
            If F5KeyValidate() Then
                dcMainDataControl.F5Pwd = True
                If Not txtCheckDate.IsValid Then
                    txtCheckDate.ValidateControl(ValidationCodes.None)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
