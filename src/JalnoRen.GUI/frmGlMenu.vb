' A general ledger menu form that shows or hides toolbar tools by child form name, opens child
' forms from toolbar clicks, and fills alert rows in a links spreadsheet from a background query.
' Load sets the menu bar and business layer and caches the state reports view. ChildFormVisible
' records the Funds and References flags that LoadReferenceParts later reads to add one button per
' reference row, so those buttons appear only if the flags were set first. Each tool-click handler
' brings an already loaded form forward or creates a new one. AlertsLoad marks placeholder rows
' and starts the worker; DoWork runs two queries, and the completion handler writes messages and
' deletes leftover placeholder rows.
Option Compare Text

Imports Infragistics.Win.UltraWinToolbars
Imports JalnoRen.Interfaces
Imports NortaNix.SU
Imports EVDEREL

<System.CLSCompliant(False)> _
Public Class frmGlMenu

    ''' <summary>
    ''' Set True when ChildFormVisible reports the Funds form visible, and never reset in this
    ''' class; while True, system reference rows become "Fund" buttons in LoadReferenceParts.
    ''' </summary>
    Private mbolFund As Boolean = False
    ''' <summary>
    ''' Same as mbolFund but for the References form; while True, non-system reference rows become
    ''' "Reference" buttons.
    ''' </summary>
    Private mbolReference As Boolean = False

    ''' <summary>
    ''' Loaded once at Load and reused by every StateReportsLoad call, which changes its RowFilter
    ''' each time, so the filter from the last call stays on the view.
    ''' </summary>
    Private _StateReportsView As DataView
    ''' <summary>
    ''' Index of the last placeholder alert row marked by AlertsLoad; the completion handler deletes
    ''' rows from _Row up to this index.
    ''' </summary>
    Private _LastAlertRow As Integer = 0

    Private Sub frmGlMenu_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ShowLoadedForm(My.Forms.frmSuMasterMenu.Name)
    End Sub

    Private Sub frmGlMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mainMenuBar = barMenu
        _BusLayer = New Business.GeneralLedger
        ' Cached here so that StateReportsLoad can filter it without a query for each form name.
        _StateReportsView = _BusLayer.GetDataView(Procedures.Search.State_Reports_GL.ToString)
    End Sub

    ''' <summary>
    ''' The dataset is not used; this override only builds the reference menu from the flags set by
    ''' ChildFormVisible.
    ''' </summary>
    Protected Overrides Sub FormInformationAdditional(ByVal ds As DataSet)
        LoadReferenceParts()
    End Sub

    ''' <summary>
    ''' Maps a form name to its toolbar tool and parent group and passes OptionVisible to ToolShow.
    ''' Returns OptionVisible for any listed name, False for an unlisted one, and OptionVisible
    ''' again after a logged exception.
    ''' </summary>
    Protected Overrides Function ChildFormVisible(ByVal FormName As String, ByVal OptionVisible As Boolean) As Boolean
        Try
            Select Case FormName
                Case Forms.Adjust_Post_Entries.ToString
                    ToolShow(barMenu, Tools.AdjustPostedEntries.ToString, Tools.Options.ToString, OptionVisible)
                Case Forms.Check_File_Reconciliation.ToString
                    ToolShow(barMenu, Tools.CheckReconciliation.ToString, Tools.CheckOptions.ToString, OptionVisible)
                Case Forms.Checks.ToString
                    ToolShow(barMenu, Tools.ChecksFileMaintenance.ToString, Tools.CheckOptions.ToString, OptionVisible)
                Case Forms.Renumber_Checks.ToString
                    ToolShow(barMenu, Tools.RenumberChecks.ToString, Tools.CheckOptions.ToString, OptionVisible)
                Case Forms.Reprint_Check.ToString
                    ToolShow(barMenu, Tools.ReplaceReprintChecks.ToString, Tools.CheckOptions.ToString, OptionVisible)
                Case Forms.Void_Checks.ToString
                    ToolShow(barMenu, Tools.VoidChecks.ToString, Tools.CheckOptions.ToString, OptionVisible)
                Case Forms.Budget_Batches.ToString
                    ToolShow(barMenu, Tools.Budgets.ToString, Tools.DataEntry.ToString, OptionVisible)
                Case Forms.Cash_Receipts_Batches.ToString
                    ToolShow(barMenu, Tools.CashReceipts.ToString, Tools.DataEntry.ToString, OptionVisible)
                Case Forms.Manual_Journal_Batches.ToString
                    ToolShow(barMenu, Tools.ManualJournalEntries.ToString, Tools.DataEntry.ToString, OptionVisible)
                Case Forms.Account_Groups.ToString
                    ToolShow(barMenu, Tools.AccountGroups.ToString, Tools.Maintenance.ToString, OptionVisible)
                Case Forms.Checking_Accounts.ToString
                    ToolShow(barMenu, Tools.CheckingAccounts.ToString, Tools.Maintenance.ToString, OptionVisible)
                Case Forms.Charts_Of_Accounts.ToString
                    ToolShow(barMenu, Tools.ChartofAccounts.ToString, Tools.Maintenance.ToString, OptionVisible)
                Case Forms.Direct_Deposit_Banks.ToString
                    ToolShow(barMenu, Tools.DirectDepositBanks.ToString, Tools.Maintenance.ToString, OptionVisible)
                Case Forms.Direct_Deposit_Debit_Records.ToString
                    ToolShow(barMenu, Tools.DirectDepositDebitRecords.ToString, Tools.Maintenance.ToString, OptionVisible)
                ' Funds has no fixed tool; a visible report only sets the flag, while a hidden
                ' report leaves the flag unchanged and returns False.
                Case Forms.Funds.ToString
                    If OptionVisible Then
                        mbolFund = True
                    Else
                        Exit Select
                    End If
                Case Forms.Flexible_Financials_Wizard.ToString
                    ToolShow(barMenu, Tools.FlexibleFinancialsSetup.ToString, Tools.Maintenance.ToString, OptionVisible)
                Case Forms.References.ToString
                    If OptionVisible Then
                        mbolReference = True
                    Else
                        Exit Select
                    End If
                Case Forms.Received_Froms.ToString
                    ToolShow(barMenu, Tools.ReceivedFrom.ToString, Tools.Maintenance.ToString, OptionVisible)
                Case Forms.System_File.ToString
                    ToolShow(barMenu, Tools.SystemFile.ToString, Tools.Maintenance.ToString, OptionVisible)
                ' Option Compare Text makes this range case-insensitive: "frmGLStateReportsSDAC"
                ' sorts between the bounds because "s" comes before "x", so it goes to
                ' StateReportsLoad, while a name that sorts after the upper bound falls to Case
                ' Else.
                Case Forms.State_Report_Wyoming_Parrascope.ToString, "frmGLStateReports" To "frmGLStateReportsxxxx"
                    StateReportsLoad(FormName, OptionVisible)
                Case Else
                    Return False
            End Select
        Catch ex As Exception
            LogError(ex, (System.Reflection.MethodBase.GetCurrentMethod.Name), "")
        End Try

        Return OptionVisible
    End Function

    Private Sub LoadReferenceParts()
        Dim ds As DataSet
        Dim dv As DataView

        Try
            ' With neither flag set no button would be created, so the query is skipped.
            If Not mbolFund And Not mbolReference Then Exit Sub
            ds = _BusLayer.GetDataSet(Procedures.Search.References.ToString)
            If ds Is Nothing Then Exit Sub
            Dim KeyToUse As String
            If ds.Tables(0).Rows.Count > 0 Then
                dv = ds.Tables(0).DefaultView
                ' Sorting by name makes the buttons appear in alphabetical order in the popup.
                dv.Sort = Fields.Reference_Name.ToString
                Dim ToolMenu As PopupMenuTool
                ToolMenu = barMenu.Tools(Tools.ReferenceFiles.ToString)
                ToolMenu.SharedProps.Visible = True
                For i As Integer = 0 To dv.Count - 1
                    KeyToUse = ""
                    ' The column text is converted to Boolean by Visual Basic; True gives a "Fund"
                    ' key and False a "Reference" key. A value that does not convert throws and
                    ' ends the loop through the Catch.
                    If dv.Item(i)(Fields.System_Reference.ToString).ToString Then
                        If mbolFund Then KeyToUse = "Fund" & dv.Item(i)(Fields.Reference_Key.ToString).ToString
                    Else
                        If mbolReference Then KeyToUse = "Reference" & dv.Item(i)(Fields.Reference_Key.ToString).ToString
                    End If
                    ' Under Option Compare Text this is a non-empty test; the key stays empty when
                    ' the flag for that kind of row is False.
                    If KeyToUse > "" Then
                        ' The prefix is later stripped by fixed length in ReferenceOpts: "Fund" is
                        ' 4 characters and "Reference" is 9, so "Reference12" gives key 12.
                        Dim buttonTool As New ButtonTool(KeyToUse)
                        Dim Caption As String = dv.Item(i)(Fields.Reference_Name.ToString).ToString
                        ' Builds a plural caption: "Category" becomes "Categories..." and "Fund"
                        ' becomes "Funds...".
                        If Caption.EndsWith("y") Then
                            buttonTool.SharedProps.Caption = Caption.Substring(0, Caption.Length - 1) & "ies..."
                        Else
                            buttonTool.SharedProps.Caption = Caption & "s..."
                        End If
                        buttonTool.SharedProps.Category = Categories.Reference.ToString
                        ' AddTool on the popup refers to the tool only by key, so the root tool is
                        ' added to the toolbar manager first.
                        barMenu.Tools.Add(buttonTool)
                        ToolMenu.Tools.AddTool(KeyToUse)
                    End If
                Next i
            End If
            ds.Dispose()
        Catch ex As Exception
            LogError(ex, (System.Reflection.MethodBase.GetCurrentMethod.Name), "")
        End Try

    End Sub

    ''' <summary>
    ''' Creates a batch form only when ShowLoadedForm returns False for its name, and sets its
    ''' permission with the cash account limit type. ShowForm is called even when frmMaint stays
    ''' Nothing, either because the form was already loaded or because the key did not match.
    ''' </summary>
    Protected Overrides Sub DataEntryOpts(ByVal ToolKey As String)
        Dim frmMaint As frmMaint = Nothing
        Try
            Select Case ToolKey
                Case Tools.Budgets.ToString
                    ' A budget batch form opens only when neither budgeting form is already
                    ' loaded.
                    If Not ShowLoadedForm(Forms.General_Fund_Budgeting.ToString) Then
                        If Not ShowLoadedForm(Forms.General_Fund_Budgeting_Auto.ToString) Then
                            frmMaint = New frmGlBudgetBatches
                            frmMaint.FormPermission = GetFormPermission(Forms.Budget_Batches, LookUpValues.Modules.General_Ledger, FormTypes.LimitkeysCashAcct)
                        End If
                    End If
                Case Tools.CashReceipts.ToString
                    If Not ShowLoadedForm(Forms.frmGlCashReceiptsBatches.ToString) Then
                        frmMaint = New frmGlCashReceiptsBatches
                        frmMaint.FormPermission = GetFormPermission(Forms.Cash_Receipts_Batches, LookUpValues.Modules.General_Ledger, FormTypes.LimitkeysCashAcct)
                    End If
                Case Tools.ManualJournalEntries.ToString
                    If Not ShowLoadedForm(Forms.frmGlManualJournalBatches.ToString) Then
                        frmMaint = New frmGLManualJournalBatches
                        frmMaint.FormPermission = GetFormPermission(Forms.Manual_Journal_Batches, LookUpValues.Modules.General_Ledger, FormTypes.LimitkeysCashAcct)
                    End If
            End Select
            ShowForm(frmMaint)

        Catch ex As Exception
            LogError(ex, (System.Reflection.MethodBase.GetCurrentMethod.Name), "")
        End Try

    End Sub

    ''' <summary>
    ''' Same reuse-or-create pattern as DataEntryOpts for the check forms, without setting a form
    ''' permission.
    ''' </summary>
    Protected Overrides Sub CheckOptions(ByVal Toolkey As String)
        Dim frmMaint As frmMaint = Nothing
        Try
            Select Case Toolkey
                Case Tools.CheckReconciliation.ToString
                    If Not ShowLoadedForm(Forms.Check_File_Reconciliation.ToString) Then
                        frmMaint = New frmGlCheckReconciliation
                    End If
                Case Tools.ChecksFileMaintenance.ToString
                    If Not ShowLoadedForm(Forms.Checks.ToString) Then
                        frmMaint = New frmGlChecks
                    End If
                Case Tools.RenumberChecks.ToString
                    If Not ShowLoadedForm(Forms.Renumber_Checks.ToString) Then
                        frmMaint = New frmGlRenumberChecks
                    End If
                Case Tools.ReplaceReprintChecks.ToString
                    If Not ShowLoadedForm(Forms.Reprint_Check.ToString) Then
                        frmMaint = New frmGlReprintCheck
                    End If
                Case Tools.VoidChecks.ToString
                    If Not ShowLoadedForm(Forms.Void_Checks.ToString) Then
                        frmMaint = New frmGlVoidChecks
                    End If
            End Select
            ShowForm(frmMaint)
        Catch ex As Exception
            LogError(ex, (System.Reflection.MethodBase.GetCurrentMethod.Name), "")
        End Try
    End Sub

    ''' <summary>
    ''' Same reuse-or-create pattern for the maintenance forms, without a form permission.
    ''' </summary>
    Protected Overrides Sub MaintenanceOpts(ByVal ToolKey As String)
        Dim frmMaint As frmMaint = Nothing
        Try
            Select Case ToolKey
                Case Tools.AccountGroups.ToString
                    If Not ShowLoadedForm(Forms.Account_Groups.ToString) Then
                        frmMaint = New frmGLAccountGroups
                    End If
                Case Tools.CheckingAccounts.ToString
                    If Not ShowLoadedForm(Forms.Checking_Accounts.ToString) Then
                        frmMaint = New frmGLCheckingAccounts
                    End If
                Case Tools.ChartofAccounts.ToString
                    If Not ShowLoadedForm(Forms.Charts_Of_Accounts.ToString) Then
                        frmMaint = New frmGlChartOfAccounts
                    End If
                Case Tools.DirectDepositBanks.ToString
                    If Not ShowLoadedForm(Forms.Direct_Deposit_Banks.ToString) Then
                        frmMaint = New frmGlDirectDepositBanks
                    End If
                Case Tools.DirectDepositDebitRecords.ToString
                    If Not ShowLoadedForm(Forms.Direct_Deposit_Debit_Records.ToString) Then
                        frmMaint = New frmGlDirectDepositDebitRecords
                    End If
                Case Tools.FlexibleFinancialsSetup.ToString
                    If Not ShowLoadedForm(Forms.Flexible_Financials_Wizard.ToString) Then
                        frmMaint = New frmGlFlexWizard
                    End If
                Case Tools.ReceivedFrom.ToString
                    If Not ShowLoadedForm(Forms.Received_Froms.ToString) Then
                        frmMaint = New frmGlReceivedFrom
                    End If
                Case Tools.SystemFile.ToString
                    If Not ShowLoadedForm(Forms.System_File.ToString) Then
                        frmMaint = New frmGlSystem
                    End If
            End Select
            ShowForm(frmMaint)
        Catch ex As Exception
            LogError(ex, (System.Reflection.MethodBase.GetCurrentMethod.Name), "")
        End Try
    End Sub

    Protected Overrides Sub Options(ByVal ToolKey As String)
        Dim frmMaint As frmMaint = Nothing
        Try
            Select Case ToolKey
                Case Tools.AdjustPostedEntries.ToString
                    If Not ShowLoadedForm(Forms.Adjust_Post_Entries.ToString) Then
                        frmMaint = New frmGlAdjustPostedEntries
                    End If
            End Select
            ShowForm(frmMaint)
        Catch ex As Exception
            LogError(ex, (System.Reflection.MethodBase.GetCurrentMethod.Name), "")
        End Try
    End Sub

    ''' <summary>
    ''' Parrascope opens a fixed form; the other report tools read the Tag that StateReportsLoad
    ''' stored, an array holding the dropdown number and the form name.
    ''' </summary>
    Protected Overrides Sub GovernmentReportingOpts(ByVal e As  _
            Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Dim frmMaint As ISasForms = Nothing

        Try
            Select Case e.Tool.Key
                Case Tools.Parrascope.ToString
                    If ShowLoadedForm(Forms.State_Report_Wyoming_Parrascope.ToString) Then
                    Else
                        frmMaint = New frmGlWyomingParrascope
                    End If
                Case Tools.AnnualReports.ToString, Tools.BudgetReports.ToString, Tools.GASB34Reports.ToString, Tools.SDAC.ToString
                    If TypeOf e.Tool.SharedProps.Tag Is Object() Then
                        'display another child form
                        Dim o As Object() = CType(e.Tool.SharedProps.Tag, Object())
                        ' The dropdown number from the Tag is passed to the created form as its
                        ' FormKey.
                        Dim iKey As Integer = EVDERELNumbers.IntegerValue(o(0))
                        Dim FormName As String = EVDERELStrings.ToString(o(1))
                        If ShowLoadedForm(FormName) Then Exit Sub
                        ' find the interface object to start
                        For Each typ As Type In Reflection.Assembly.GetCallingAssembly().GetTypes
                            If typ.Name = FormName Then
                                ' The found type must implement ISasForms and also derive from
                                ' frmMaint for the cast before Show; otherwise the exception is
                                ' logged.
                                frmMaint = CType(Activator.CreateInstance(typ), ISasForms)
                                frmMaint.FormKey = iKey
                                Exit For
                            End If
                        Next
                    End If
            End Select

            'Show this form and exit
            If frmMaint IsNot Nothing Then CType(frmMaint, frmMaint).Show()
        Catch ex As Exception
            LogError(ex, (System.Reflection.MethodBase.GetCurrentMethod.Name), "")
        End Try
    End Sub

    ''' <summary>
    ''' Takes the record key from the tool key that LoadReferenceParts built, by stripping the
    ''' "Fund" or "Reference" prefix.
    ''' </summary>
    Protected Overrides Sub ReferenceOpts(ByVal Tool As ToolBase)
        'Bring up the form using a forms prefix When given a new form
        Try
            Dim frmMaint As frmMaint = Nothing
            If Tool.Key.StartsWith("Fund") Then
                If Not ShowLoadedForm(Forms.Funds.ToString) Then
                    frmMaint = New frmGLFunds
                    frmMaint.BatchKey = CInt(Tool.Key.Substring(4))
                End If
            Else
                ' Unlike the Funds check, the reference key is passed along with the form name to
                ' ShowLoadedForm.
                If Not ShowLoadedForm(Forms.References.ToString, CInt(Tool.Key.Substring(9))) Then
                    frmMaint = New frmGlReferences
                    ' The caption is reused as the form text without the dots, so "Categories..."
                    ' becomes "Categories".
                    frmMaint.FormText = Tool.SharedProps.Caption.Replace("...", "")
                    frmMaint.BatchKey = CInt(Tool.Key.Substring(9))
                End If
            End If
            ShowForm(frmMaint)
        Catch Ex As Exception
            LogError(Ex, (System.Reflection.MethodBase.GetCurrentMethod.Name), "")
        End Try
    End Sub

    ''' <summary>
    ''' Stores the spreadsheet and start position, then replaces each consecutive "ALERT:" cell from
    ''' Row with "." and moves the marker into the cell's Tag, stopping at the first other cell. If
    ''' the first cell is not an alert, _LastAlertRow keeps its earlier value.
    ''' </summary>
    Protected Overrides Sub AlertsLoad(ByVal LinksSpreadSheet As FarPoint.Win.Spread.FpSpread, ByVal Row As Integer, ByVal Column As Integer)
        Try
            _LinksSpreadSheet = LinksSpreadSheet
            _Row = Row
            _Column = Column

            With LinksSpreadSheet.ActiveSheet
                For iRow As Integer = Row To .Rows.Count - 1
                    If Not .Cells(iRow, Column).Text = "ALERT:" Then Exit For
                    .Cells(iRow, Column).Text = "."
                    .Cells(iRow, Column).Tag = "ALERT:"
                    _LastAlertRow = iRow
                Next iRow
            End With

            ' The queries run on the worker thread; rows are written only when the worker
            ' completes.
            BackgroundWorker1.RunWorkerAsync()
        Catch ex As Exception
            LogError(ex, (System.Reflection.MethodBase.GetCurrentMethod.Name), "")
        End Try

    End Sub

    ''' <summary>
    ''' Writes one message per row of each result view, moving _Row down one for each message.
    ''' Finally then deletes the placeholders not overwritten, and it runs even after Exit Sub.
    ''' Example: placeholders in rows 5 to 9 with three messages leave _Row at 8, so two delete
    ''' calls run.
    ''' </summary>
    Protected Overrides Sub BackgroundWorker1RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Dim dv() As DataView

        Try
            dv = CType(e.Result, DataView())
            If dv Is Nothing Then Exit Sub
            If Not dv(0) Is Nothing AndAlso dv(0).Count > 0 Then
                dv(0).Sort = Fields.Fund_No.ToString
                For Each drv As DataRowView In dv(0)
                    ' The batch date is shown as month and four-digit year.
                    UpdateSpread("Fund " & drv(Fields.Fund_No.ToString).ToString & " is out of balance for " & EVDERELDates.DateValue(drv(Fields.Batch_Date.ToString)).ToString("MM/yyyy"), "")
                    _Row += 1
                Next
            End If
            If Not dv(1) Is Nothing AndAlso dv(1).Count > 0 Then
                dv(1).Sort = Fields.Fund_No.ToString
                For Each drv As DataRowView In dv(1)
                    ' The second view reports funds whose beginning balance does not match, dated
                    ' by End_Date.
                    UpdateSpread("Fund " & drv(Fields.Fund_No.ToString).ToString & " beginning balance is off for " & EVDERELDates.DateValue(drv(Fields.End_Date.ToString)).ToString("MM/yyyy"), "")
                    _Row += 1
                Next
            End If
        Catch ex As Exception
        Finally
            'delete remaining rows
            For iRow As Integer = _Row To _LastAlertRow
                UpdateSpread("", "delete")
            Next iRow
        End Try
    End Sub

    ''' <summary>
    ''' If the first query throws, the second is skipped and both views may stay Nothing, but the
    ''' result is always a two-element array so the completion handler can index 0 and 1.
    ''' </summary>
    Protected Overrides Sub BackgroundWorker1DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim dvFund As DataView = Nothing, dvGeneral As DataView = Nothing
        Try
            dvFund = _BusLayer.GetDataView(Procedures.Search.Fund_Balance_Report.ToString)
            dvGeneral = _BusLayer.GetDataView(Procedures.Search.Fund_End_Date.ToString)
        Catch ex As Exception
            LogError(ex, (System.Reflection.MethodBase.GetCurrentMethod.Name), "")
        Finally
        End Try
        e.Result = New DataView() {dvFund, dvGeneral}

    End Sub

    ''' <summary>
    ''' Finds the state report row for the form name and picks a report tool by name suffix:
    ''' Parrascope by exact name, then SDAC, GASB, BSR or BR for budget reports, and anything else
    ''' for annual reports. For example, "frmGLStateReportsBR" selects BudgetReports.
    ''' </summary>
    Private Sub StateReportsLoad(ByVal FormName As String, ByVal OptionVisible As Boolean)
        Dim key As Tools
        Try
            ' The filter holds until the next call, and _StateReportsView(0) below reads the first
            ' matching row.
            _StateReportsView.RowFilter = Fields.Form_Name.ToString & "='" & FormName & "'"
            If _StateReportsView.Count > 0 Then
                key = Tools.About
                If FormName = Forms.State_Report_Wyoming_Parrascope.ToString Then
                    key = Tools.Parrascope
                ElseIf FormName.EndsWith("SDAC", StringComparison.CurrentCultureIgnoreCase) Then
                    key = Tools.SDAC
                ElseIf FormName.EndsWith("GASB", StringComparison.CurrentCultureIgnoreCase) Then
                    key = Tools.GASB34Reports
                ElseIf FormName.EndsWith("BSR", StringComparison.CurrentCultureIgnoreCase) OrElse _
                        FormName.EndsWith("BR", StringComparison.CurrentCultureIgnoreCase) Then
                    key = Tools.BudgetReports
                Else
                    key = Tools.AnnualReports
                End If
                If key <> Tools.About Then
                    ToolShow(barMenu, key.ToString, Tools.GovernmentReporting.ToString, OptionVisible)
                    If OptionVisible Then
                        ' When several form names map to the same tool, the last visible call sets
                        ' its caption and Tag.
                        barMenu.Tools(key.ToString).SharedProps.Caption = _
                                _StateReportsView(0)(Fields.File_Name.ToString).ToString & "..."
                        ' GovernmentReportingOpts reads this pair back to create and key the
                        ' report form.
                        barMenu.Tools(key.ToString).SharedProps.Tag = New Object() {_StateReportsView(0)(Fields.State_Reports_Dropdown_No.ToString), FormName}
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(ex, (System.Reflection.MethodBase.GetCurrentMethod.Name), "")
        End Try

    End Sub

End Class
