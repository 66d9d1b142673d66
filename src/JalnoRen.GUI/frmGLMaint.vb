' Sets up the toolbar of one general ledger maintenance form for whichever screen it is serving,
' and gives screens built on it helpers for debits, credits, search masks and batch posting. On
' load the form makes sure a GeneralLedger business layer exists and applies the toolbar layout
' chosen by the form's Name. It then hands that business layer to the main data control. Later,
' ChildFormVisible shows option tools as child forms appear, and ToolBarGridOptions toggles record
' tools while a grid is being edited. Option Compare Text makes every string =, <> and Select Case
' comparison here case-insensitive, including the To ranges.
Option Compare Text

#Region "Imports"

Imports EVDEREL
Imports Infragistics.Win.UltraWinToolbars
Imports NortaNix
Imports NortaNix.SystemSettings
Imports JalnoRen.Business

#End Region

''' <summary>
''' Overrides the ChildFormVisible, SizeSave and PostEntries hooks of frmMaint. Each screen is told
''' apart only by the form's Name, which is compared with SU.Forms member names.
''' </summary>
<System.CLSCompliant(False)> _
Public Class frmGLMaint
    Inherits frmMaint

#Region "Toolbars"

    ''' <summary>
    ''' Applies the per-screen toolbar layout, first setting print and export visibility and then
    ''' the Select Case on Name. Any exception, such as a tool key missing from barMenu, stops the
    ''' remaining settings and is swallowed without logging.
    ''' </summary>
    Private Sub ToolBarSettings()
        Try
            ' Points mainMenuBar at this form's barMenu before any tool is changed.
            mainMenuBar = barMenu

            ' Default settings for all forms
            barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = ShowPrintGrid
            barMenu.Tools(Tools.ExportGrid.ToString).SharedProps.Visible = ShowExportGrid

            ' Defaults (some settings may be modified below)
            Select Case Name
                ' Select Case runs only the first branch whose value matches Name, so the order of
                ' the branches decides which layout a name gets when it is listed twice.
                Case SU.Forms.GLAccountSearch.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True

                    barMenu.Tools(Tools.Display.ToString).SharedProps.Visible = True

                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                Case SU.Forms.GLTransactionSearch.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True

                    barMenu.Tools(Tools.ProcessFind.ToString).SharedProps.Visible = True

                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                ' These one-step utility screens get only the Process toolbar: navigation and
                ' record toolbars are hidden and the Options menu is turned off.
                Case SU.Forms.InterfundTransfers.ToString, SU.Forms.BudgetTransfer.ToString, _
                     SU.Forms.frmGlAccountTransfer.ToString, SU.Forms.frmGlAddNewAccounts.ToString, SU.Forms.frmGlAdjustPostedEntries.ToString, _
                     SU.Forms.frmGlBudgetTransfer.ToString, SU.Forms.frmGlChangeAccountStructure.ToString, SU.Forms.frmGlChangePostAccount.ToString, _
                     SU.Forms.frmGlChangeCheckDate.ToString, SU.Forms.frmApChangeCheckDate.ToString, SU.Forms.frmPrChangeCheckDate.ToString, _
                     SU.Forms.frmApChangeVoidCheckMonth.ToString, SU.Forms.frmPrChangeVoidCheckMonth.ToString, SU.Forms.frmGlFundsCopy.ToString, _
                     SU.Forms.frmGlReallocate.ToString, SU.Forms.frmGlRenumberChecks.ToString, SU.Forms.frmApRenumberChecks.ToString, _
                     SU.Forms.frmPrRenumberChecks.ToString, SU.Forms.frmGlStartNewFiscalYear.ToString, SU.Forms.frmGlVoidChecks.ToString, _
                     SU.Forms.frmApVoidChecks.ToString, SU.Forms.frmPrVoidChecks.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True

                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                ' The state reports open on their Generate tab, which shows Process and Record.
                Case SU.Forms.frmGlStateReportsIA.ToString To SU.Forms.frmGlStateReportsWYGASB.ToString
                    ' A To range on strings compares names as text, alphabetically and ignoring
                    ' case under Option Compare Text, not by enum position. So any form name
                    ' sorting between the two bounds lands here. Only the Process toolbar is
                    ' forced on; navigation and record toolbars keep their defaults.
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                Case SU.Forms.GLBatchHeader.ToString
                    ' Batch header screens get ChangeBatchOptions and DeleteBatch, and the shared
                    ' Import tool is recaptioned for what this screen imports.
                    barMenu.Tools(Tools.ChangeBatchOptions.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.DeleteBatch.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Caption = "Import Beginning Balances..."
                Case SU.Forms.BudgetRoundUp.ToString
                    ' Delete, SaveAndClear and navigation are hidden so a round-up screen only
                    ' works on the current entries.
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                Case SU.Forms.BudgetBatchHeader.ToString, SU.Forms.BudgetsBySurvey.ToString
                    barMenu.Tools(Tools.ChangeBatchOptions.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.DeleteBatch.ToString).SharedProps.Visible = True
                    ' Budget batch screens use a second import tool, Import2, for purchase orders,
                    ' alongside the budget import and the round-up tool.
                    barMenu.Tools(Tools.AddAnotherEntryForThisAccount.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Caption = "Import Budgets..."
                    barMenu.Tools(Tools.Import2.ToString).SharedProps.Caption = "Import Purchase Orders..."
                    barMenu.Tools(Tools.RoundUpBudget.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
                Case SU.Forms.GLPostEntries.ToString
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    ' Same lockdown as the other posting screens, plus UnpostBatch, which only the
                    ' GL posting screen shows.
                    barMenu.Tools(Tools.UnpostBatch.ToString).SharedProps.Visible = True
                Case SU.Forms.APPostEntries.ToString
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                Case SU.Forms.CashReceiptsHeader.ToString
                    barMenu.Tools(Tools.ChangeBatchOptions.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.DeleteBatch.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Caption = "Import Cash Receipts..."
                    ' SharedProps change the tool wherever it appears, whereas InstanceProps
                    ' change only this one instance. IsFirstInGroup draws a group separator above
                    ' Import inside the Options popup on the main toolbar, and the cast assumes
                    ' Options is a PopupMenuTool.
                    CType(barMenu.Toolbars(ToolBars.mnuMain.ToString).Tools(Tools.Options.ToString), PopupMenuTool).Tools(Tools.Import.ToString).InstanceProps.IsFirstInGroup = True
                Case SU.Forms.PayrollBatchHeader.ToString
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                Case SU.Forms.COAAccountsMaintenance.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.Display.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                ' COASearch is also named in the longer list below, but this branch comes first
                ' and so is the only one that runs. That is why Find stays visible here while the
                ' record tools are hidden.
                Case SU.Forms.COASearch.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Cancel.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Save.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                ' Tax, lockbox, chart copy and new-fiscal-year screens share the Process-only
                ' layout of the utility screens above.
                Case SU.Forms.TaxesTaxCodeRecallAllGroups.ToString, SU.Forms.TaxesChangePurchases.ToString, SU.Forms.TaxesChangeSales.ToString, SU.Forms.LockboxFilter.ToString, SU.Forms.COASearch.ToString, SU.Forms.COACopy.ToString, SU.Forms.StartNewFiscalYear.ToString, SU.Forms.TaxesChangePrices.ToString, SU.Forms.TaxesCalculateSalesTaxes.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                Case SU.Forms.COACombine.ToString
                    ' Combine is recaptioned here; its visibility is driven later by
                    ' ChildFormVisible when the combine child form is shown.
                    barMenu.Tools(Tools.Combine.ToString).SharedProps.Caption = "Combine Chart of Account Numbers..."
                Case SU.Forms.CheckWriting.ToString
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Caption = "Import Checks..."
                Case SU.Forms.BankReconciliationMainFilter.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    ' Bank reconciliation gets CloseBatch and DeleteBatch in place of per-record
                    ' delete, and Import is captioned for cashed checks.
                    barMenu.Tools(Tools.CloseBatch.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.DeleteBatch.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Caption = "Import Cashed Checks..."
                Case SU.Forms.GLJournalHeader.ToString
                    barMenu.Tools(Tools.PostEntries.ToString).SharedProps.Visible = True
                    ' PostEntries is reused with a different caption on the journal header; the
                    ' References tool is shown alongside it.
                    barMenu.Tools(Tools.PostEntries.ToString).SharedProps.Caption = "Post Accounts to COA"
                    barMenu.Tools(Tools.References.ToString).SharedProps.Visible = True
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                ' The empty branch keeps this name out of Case Else, so the Options menu keeps
                ' whatever state it already had instead of being hidden.
                Case SU.Forms.GLPostMonthEnd.ToString
                    'nop
                Case SU.Forms.GAAPPostEntries.ToString
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                Case SU.Forms.GLBatchHeaderGAAPReversing.ToString
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Caption = "Import Reversing GAAP Beginning Balances..."
                    barMenu.Tools(Tools.ChangeBatchOptions.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.DeleteBatch.ToString).SharedProps.Visible = True
                Case SU.Forms.GLBatchHeaderCOACopy.ToString
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    ' The copy batch screen offers CopyBatch and ReverseCopyBatch in place of
                    ' record delete and navigation.
                    barMenu.Tools(Tools.CopyBatch.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.ReverseCopyBatch.ToString).SharedProps.Visible = True
                Case SU.Forms.GLBatchHeaderJournalEntries.ToString
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Caption = "Import Manual Journal Entries..."
                    barMenu.Tools(Tools.ChangeBatchOptions.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.DeleteBatch.ToString).SharedProps.Visible = True
                Case SU.Forms.CreateReports.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.Display.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                Case SU.Forms.BudgetsByLines.ToString
                    barMenu.Tools(Tools.Combine.ToString).SharedProps.Caption = "Combine IDs..."
                    ' Combine and Convert are only recaptioned here; ChildFormVisible decides
                    ' whether they are visible.
                    barMenu.Tools(Tools.Convert.ToString).SharedProps.Caption = "Convert IDs to Alpha..."
                Case SU.Forms.Financials.ToString, SU.Forms.FinancialsAP.ToString, SU.Forms.FinancialsPR.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Tools(Tools.Save.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    ' Financial statement screens replace Save with ScreenAndSave and PrintAndSave
                    ' and add PrinterSetup.
                    barMenu.Tools(Tools.ScreenAndSave.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.PrintAndSave.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.PrinterSetup.ToString).SharedProps.Visible = True
                Case SU.Forms.MenuTemplate.ToString
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
                ' Inquiry screens use ProcessFind on the Process toolbar instead of the record
                ' toolbar.
                Case SU.Forms.GLInquiry.ToString, SU.Forms.APInquiry.ToString, SU.Forms.PRInquiry.ToString, SU.Forms.GAAPBatchSearch.ToString, SU.Forms.GAAPInquiry.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.ProcessFind.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                ' As with the state reports, this is a text range: a name belongs here only if it
                ' sorts between the ReportFirst and ReportLast names. These screens show the
                ' RunReport toolbar but hide ReportCancel, ToScreen and ProcessCancel, along with
                ' the record tools.
                Case SU.Forms.ReportFirst.ToString To SU.Forms.ReportLast.ToString
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.ProcessCancel.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuRunReport.ToString).Visible = True
                    barMenu.Tools(Tools.ReportCancel.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.ToScreen.ToString).SharedProps.Visible = False
                Case SU.Forms.UploadV4.ToString
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Reports.ToString).SharedProps.Visible = False
                    ' UploadV4 is one of the few screens that sets Options visible outright rather
                    ' than waiting for ChildFormVisible.
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Upload.ToString).SharedProps.Visible = True
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                Case Else
                    ' Every unlisted screen starts with Options hidden; ChildFormVisible turns it
                    ' back on once a child form exposes an option.
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Called while a grid is being edited (True) and again when editing ends (False). False sets
    ''' navigation, Find, Delete and SaveAndClear visible whatever ToolBarSettings chose for this
    ''' screen, so those tools become visible even on screens that hid them at load.
    ''' </summary>
    Friend Sub ToolBarGridOptions(ByVal EditingGrid As Boolean)
        'Disable/Enable Selective Toolbar Items
        barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = Not EditingGrid
        barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = Not EditingGrid
        barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = Not EditingGrid
        barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = Not EditingGrid
    End Sub

    ''' <summary>
    ''' FormName is the name of the child form whose option changed, while Name is still this host
    ''' form. Each branch ties one child form to the single tool it exposes; names with no branch
    ''' only affect the Options menu below.
    ''' </summary>
    Protected Overrides Sub ChildFormVisible(ByVal FormName As String, ByVal OptionVisible As Boolean)
        Try
            Select Case FormName
                Case SU.Forms.InterfundTransfers.ToString
                    barMenu.Tools(Tools.AccountTransferOptions.ToString).SharedProps.Visible = OptionVisible
                Case SU.Forms.GLAccountSearch.ToString
                    barMenu.Tools(Tools.AddNewAccounts.ToString).SharedProps.Visible = OptionVisible
                Case SU.Forms.GLReceiptSearch.ToString
                    barMenu.Tools(Tools.PostEntries.ToString).SharedProps.Visible = OptionVisible
                Case SU.Forms.BudgetTransfer.ToString
                    barMenu.Tools(Tools.BudgetTransferOptions.ToString).SharedProps.Visible = OptionVisible
                Case SU.Forms.COAAccountsMaintenance.ToString
                    ' This branch ignores OptionVisible and shows ChangeAccountStructure only when
                    ' the current user is flagged as Supervisor.
                    barMenu.Tools(Tools.ChangeAccountStructure.ToString).SharedProps.Visible = NortaNix.SystemSettings.Supervisor
                Case SU.Forms.TaxesTaxCodeRecallAllGroups.ToString, SU.Forms.TaxesChangePurchases.ToString, SU.Forms.TaxesChangeSales.ToString
                    barMenu.Tools(Tools.ChangeCheckDateForBatch.ToString).SharedProps.Visible = OptionVisible
                Case SU.Forms.COACopy.ToString
                    barMenu.Tools(Tools.ChangePostAccount.ToString).SharedProps.Visible = OptionVisible
                Case SU.Forms.COACombineAccounts.ToString
                    barMenu.Tools(Tools.Combine.ToString).SharedProps.Visible = OptionVisible
                Case SU.Forms.GLJournalHeader.ToString
                    barMenu.Tools(Tools.CrosswalkAccountNumbers.ToString).SharedProps.Visible = OptionVisible
                Case SU.Forms.LockboxExport.ToString
                    barMenu.Tools(Tools.Export.ToString).SharedProps.Visible = OptionVisible
                    barMenu.Tools(Tools.Export.ToString).SharedProps.Caption = "Export Checks..."
                Case SU.Forms.LockboxFilter.ToString
                    barMenu.Tools(Tools.CopyAccountsToNewFund.ToString).SharedProps.Visible = OptionVisible
                Case SU.Forms.StartNewFiscalYear.ToString
                    barMenu.Tools(Tools.StartNewFiscalYear.ToString).SharedProps.Visible = OptionVisible
                Case SU.Forms.BankReconciliationHeader.ToString
                    barMenu.Tools(Tools.Combine.ToString).SharedProps.Visible = OptionVisible
                Case SU.Forms.ConvertIDs.ToString
                    barMenu.Tools(Tools.Convert.ToString).SharedProps.Visible = OptionVisible
                Case SU.Forms.CreateReports.ToString
                    barMenu.Tools(Tools.ReallocateCOABalances.ToString).SharedProps.Visible = OptionVisible
                Case SU.Forms.ContractOptions.ToString
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Visible = OptionVisible
                    ' Import2 exists only on the budget batch layout, so it is shown or hidden
                    ' only when the host form is BudgetBatchHeader.
                    If Name = SU.Forms.BudgetBatchHeader.ToString Then
                        barMenu.Tools(Tools.Import2.ToString).SharedProps.Visible = OptionVisible
                    End If
                Case SU.Forms.BoundarySelection.ToString
                    barMenu.Tools(Tools.SetScreenPreferences.ToString).SharedProps.Visible = OptionVisible
            End Select
            ' This only ever turns Options on; hiding a child option leaves the Options menu
            ' visible once it has been shown.
            If OptionVisible Then barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
        Catch ex As Exception
            ' Unlike ToolBarSettings, failures here are logged under this method's name.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region "Form Events"

    ' Form_Load
    Private Sub frmGLMaint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The order matters: a business layer already set before Load is kept, one is created only
        ' when none exists, and it must exist before it is handed to dcMainDataControl.
        ' ToolBarSettings runs in between, so the toolbar is laid out before data binding.
        Try
            'Global Business Layer
            If BusLayer Is Nothing Then BusLayer = New Business.GeneralLedger

            'Load Form Settings
            ToolBarSettings()

            'Populate Data
            dcMainDataControl.BusLayer = BusLayer
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")        'Log Error with original method name
        End Try
    End Sub

    'Corrections for column saving
    Protected Overrides Sub SizeSave()
        ' For these four batch header screens, Splitters is cleared before the base class saves
        ' sizes, so the base save sees no splitters for them. The field stays Nothing for the rest
        ' of the form's life.
        Select Case Name
            Case SU.Forms.GLBatchHeaderJournalEntries.ToString, SU.Forms.CashReceiptsHeader.ToString, SU.Forms.GLBatchHeader.ToString, SU.Forms.BudgetBatchHeader.ToString
                Splitters = Nothing
        End Select
        MyBase.SizeSave()
    End Sub

#End Region

#Region "Functions"

    ' lets derived classes interpret the debits
    Friend Function DebitValue(ByVal DebitDoubleEntry As Boolean, ByVal NetEntry As Decimal) As Object
        ' A fresh GeneralLedger is created on each call rather than using BusLayer, so the result
        ' depends only on the two arguments passed through.
        Dim MyGL As New Business.GeneralLedger
        DebitValue = MyGL.DebitValue(DebitDoubleEntry, NetEntry)
    End Function

    ' lets derived classes interpret the credits
    Friend Function CreditValue(ByVal DebitDoubleEntry As Boolean, ByVal NetEntry As Decimal) As Object
        ' Mirrors DebitValue: a new GeneralLedger decides the credit side from the same
        ' DebitDoubleEntry flag and net amount.
        Dim MyGL As New Business.GeneralLedger
        CreditValue = MyGL.CreditValue(DebitDoubleEntry, NetEntry)
    End Function

    ' lets derived classes interpret the search mask
    Friend Function SearchMask(ByVal strSearchMask As String) As String

        ' Turns a fixed-width mask, where X marks a free position, into a LIKE-style pattern in
        ' which _ matches one character and % matches any run. For example, "1X3XX" has its
        ' trailing X's cut at the 3, giving "1X3%", and X becomes _, giving "1_3%". A mask of only
        ' X's and spaces, or an empty one, returns "%". Nothing throws on Replace and ends in the
        ' catch.
        Try
            ' no verify for blank search mask
            If strSearchMask.Replace("X", "").Replace(" ", "") = "" Then Return "%"

            ' test for percent sign use
            For i As Integer = strSearchMask.Length - 1 To 0 Step -1
                ' Scans from the right for the last character that is neither X nor a space. Once
                ' the blank check has passed such a character always exists, so every result past
                ' that point ends in "%".
                If strSearchMask.Substring(i, 1) <> "X" And strSearchMask.Substring(i, 1) <> " " Then
                    ' found one not an x or a space so we assume they want percent sign use
                    strSearchMask = strSearchMask.Substring(0, i + 1) & "%"
                    Exit For
                End If
            Next

            ' percent sign in the search mask indicates the end of the search field
            Return strSearchMask.Replace("X", "_")
        Catch ex As Exception
            ' On any exception the error is logged and an empty string is returned, which callers
            ' receive instead of a pattern.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")        'Log Error with original method name
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Posts the current batch in three steps: a guard for an empty batch, a modal dialog that
    ''' collects posting choices, and then the business layer's BatchPost.
    ''' </summary>
    Protected Overrides Sub PostEntries()
        Try
            ' An empty SearchDataView means no rows were loaded for this batch, so posting stops
            ' with a message and nothing is sent to the business layer.
            If dcMainDataControl.SearchDataView.Count = 0 Then
                MessageBox.Show("There are no entries in this batch.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Else
                ' The dialog receives the batch row, the batch type and the NewBudget flag read
                ' from the row's NewBudget field. Using disposes it once posting is done or
                ' cancelled.
                Using objBatchPost As New frmGlBatchPost
                objBatchPost.SearchDataRow = BatchDataRow
                objBatchPost.BatchType = BatchType
                ' set the new budget based on the value in the data row -- this allows us to handle either the spectrum or original
                objBatchPost.NewBudget = EVDERELMisc.BooleanValue(BatchDataRow, SU.Fields.NewBudget.ToString)
                ' Permissions are applied to the dialog before it is shown modally over this form.
                SubFormPermission(objBatchPost)
                objBatchPost.ShowDialog(Me)

                ' if they want to post
                If objBatchPost.CancelPost = False Then
                    ' CancelPost is False only when the user confirmed posting in the dialog. The
                    ' form is marked busy while BatchPost runs with the batch key, the type, and
                    ' the DeleteZeros and NewProcessingMonth choices from the dialog.
                    FormBusy(True, "Posting batch...")
                    Dim udResults As UpdateResults = mBusLayer.BatchPost(BatchKey, BatchType, objBatchPost.DeleteZeros, objBatchPost.NewProcessingMonth)
                    FormBusy(False)
                    ' lets test for an error
                    If udResults.ErrorNumber <> 0 Then
                        ' A nonzero ErrorNumber means BatchPost reported a failure; its
                        ' ResultMessage is passed to the status bar and the form stays open.
                        StatusMessage("Error posting batch.", True, udResults.ResultMessage)
                    Else
                        StatusMessage("Posting is complete.")
                        MessageBox.Show("Posting is complete.", SystemSettings.ApplicationTitle)
                        ' On success the form closes after the confirmation box, via
                        ' FormClose(False).
                        FormClose(False)
                    End If
                End If
                End Using
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")        'Log Error with original method name
        Finally
            ' Repeated in Finally so the busy state is cleared even when BatchPost or the dialog
            ' throws before the FormBusy(False) above runs.
            FormBusy(False)
        End Try
    End Sub

#End Region

End Class
