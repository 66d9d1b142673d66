' Sets up the menu bar of a maintenance form so that each screen sharing this form class shows
' only the toolbars and tools it uses. ToolBarSettings first sets a baseline from ShowPrintGrid.
' It then picks a per-screen layout by matching the form's Name against names from SU.Forms, and
' finally lets ShowExportGrid force the export and options tools back on. Option Compare Text
' makes every string match in that Select Case case-insensitive, and it also decides how the range
' cases sort names. Any exception while touching the bar is logged and swallowed, so a failed
' lookup leaves the rest of the layout unapplied instead of stopping form setup.
Option Compare Text
#Region "Imports"
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinToolbars
Imports FarPoint.Win.Spread
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports EVDEREL
Imports NortaNix
#End Region

Partial Public Class frmPrMaint
    Inherits frmMaint

#Region "Methods"
    ''' <summary>
    ''' Sets the visibility and captions of barMenu's toolbars and tools according to which form
    ''' this instance is. Only the properties named here change; every other tool and toolbar keeps
    ''' the state it already had, so the result depends on barMenu's earlier state. Within the
    ''' Select Case the first matching Case wins, so a name caught by an earlier range never reaches
    ''' a later explicit Case.
    ''' </summary>
    Private Sub ToolBarSettings()
        Try
            ' Assigned before any tool lookup, so mainMenuBar refers to barMenu even if a later
            ' lookup throws and the Catch ends the method early.
            mainMenuBar = barMenu
            ' Baseline for PrintGrid only. The frmPrOCDMaint range,
            ' frmPrEmployeeLicenseReportOptions and the frmPrOCDER range cases set PrintGrid
            ' themselves, so for them it ends up True whatever ShowPrintGrid holds.
            barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = ShowPrintGrid
            ' Matches on Me.Name, the form's control name, not its type. Under Option Compare Text
            ' a name of "FRMPRRUN" selects the same case as "frmPrRun".
            Select Case Me.Name
                ' Range case: matches any name sorting from frmPrOCDMaint up to frmPrOCDMaint
                ' followed by "zzzz", which in effect means the exact name or that name plus a
                ' suffix. For example, "frmPrOCDMaintEdit" sorts inside the range because "E"
                ' comes before "z", while "frmPrOCDMaintzzzzz" sorts past the upper bound and
                ' falls through to later cases.
                Case SU.Forms.frmPrOCDMaint.ToString To SU.Forms.frmPrOCDMaint.ToString & "zzzz"
                    ' Report-style layout: Options shown, navigation toolbar and record-changing
                    ' tools hidden, grid printing forced on.
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
                    ' Holds only while ShowExportGrid is False; the step after the Select Case
                    ' turns ExportGrid and Options back on otherwise.
                    barMenu.Tools(Tools.ExportGrid.ToString).SharedProps.Visible = False
                ' Same prefix-range matching as the frmPrOCDMaint case, so suffixed names of this
                ' report-options form share the layout, which also adds Regenerate.
                Case SU.Forms.frmPrPayStubReportOptions.ToString To SU.Forms.frmPrPayStubReportOptions.ToString & "zzzz"
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Regenerate.ToString).SharedProps.Visible = True
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                ' Shared process-style layout for every name listed here: navigation and record
                ' toolbars hidden, process toolbar shown, Options hidden. Options can still
                ' reappear through ShowExportGrid.
                Case SU.Forms.frmPrPayPeriodMaint.ToString, SU.Forms.frmPrAccumulatePayrollTotals.ToString, SU.Forms.frmPrAddDeductToEmployee.ToString, _
                     SU.Forms.frmPrAdjustCustomFields.ToString, SU.Forms.frmPrAdjustDeductionBalance.ToString, SU.Forms.frmPrAdjustEmail.ToString, _
                     SU.Forms.frmPrAdjustLeaves.ToString, SU.Forms.frmPrChangeCheckingAccount.ToString, SU.Forms.frmPrChangeWeekEndingDate.ToString, _
                     SU.Forms.frmPrChecksUpdate.ToString, SU.Forms.frmPrCreateNewWages.ToString, SU.Forms.frmNgCreateNewWages.ToString, _
                     SU.Forms.frmPrEmployeeBeginningBalancesPost.ToString, SU.Forms.frmPrIaBedsTransfer.ToString, SU.Forms.frmPrIncrementYearsOfService.ToString, _
                     SU.Forms.frmPrUpdateContractPayments.ToString, SU.Forms.frmPrXref.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                ' Same process layout as the group above plus the Display tool. It is kept as its
                ' own Case, so editing either one leaves the other unchanged.
                Case SU.Forms.frmPrMultipleMaint.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Display.ToString).SharedProps.Visible = True
                ' Process layout with Display shown, identical to the frmPrMultipleMaint case.
                Case SU.Forms.frmPrOCD_DeductionWorkCompGrid.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Display.ToString).SharedProps.Visible = True
                ' Process layout without the Display tool.
                Case SU.Forms.frmPrOCD_TaxWorkCompGrid.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                ' Process layout with Display shown; Display is set before Options here, and the
                ' order has no effect because they are separate tools.
                Case SU.Forms.frmPrOCDWorkCompDisplayGrid.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.Display.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                ' Process layout with Display shown.
                Case SU.Forms.frmPrOCDEmployeePayeeGrid.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.Display.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                ' Plain process layout, the same four settings as the tax work-comp grid case.
                Case SU.Forms.frmPrOCD_EffectiveDatesMaint.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                Case SU.Forms.frmPrOCDPayrollEntryProcessGrid.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                ' Two tax table names share one plain process layout.
                Case SU.Forms.frmPrTaxTableMaint.ToString, SU.Forms.frmPrTaxTableMaintBeta.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                ' Inquiry layout: only the record-changing tools New, Save, SaveAndClear and
                ' Delete are hidden, along with Options. The toolbars themselves are left as they
                ' were.
                Case SU.Forms.frmPrPayrollHistoryInquiry.ToString
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.[New].ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Save.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                ' Run-report layout for the three report option names: navigation, process and
                ' record toolbars are all hidden, mnuRunReport is shown, and
                ' StartCheckRegisterOver, Options and PrinterSetup are shown.
                Case SU.Forms.frmPrCheckRegisterReportOptions.ToString, SU.Forms.frmPrPayrollRegisterReportOptions.ToString, SU.Forms.frmPrOCDPayrollRunReportOptions.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRunReport.ToString).Visible = True
                    barMenu.Tools(Tools.StartCheckRegisterOver.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.PrinterSetup.ToString).SharedProps.Visible = True
                ' These forms also save a record, so Record stays with Process.
                Case SU.Forms.frmPrMOSIS.ToString, SU.Forms.frmPrRun.ToString, SU.Forms.frmPrTestTaxableWages.ToString
                    ' Only the process toolbar is forced on. Navigation, record and Options keep
                    ' their earlier state, and Options is not hidden the way Case Else hides it.
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                ' Plain process layout; Options is hidden first here, which gives the same result
                ' as the other process cases.
                Case SU.Forms.frmPrOCDPayrollRunReportProcessGrid.ToString
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                ' Convert, Move and Increment are shown with captions specific to this screen.
                ' Captions set through SharedProps apply to every instance of the tool on the bar,
                ' such as the menu and toolbar copies.
                Case SU.Forms.frmPrRateTableMaint.ToString
                    barMenu.Tools(Tools.Convert.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Convert.ToString).SharedProps.Caption = "Convert to Rate Table"
                    barMenu.Tools(Tools.Move.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Move.ToString).SharedProps.Caption = "Move Rate Table"
                    ' Caption is set before Visible here; the order does not matter because both
                    ' are independent SharedProps properties.
                    barMenu.Tools(Tools.Increment.ToString).SharedProps.Caption = "Increment Exclude After Date"
                    barMenu.Tools(Tools.Increment.ToString).SharedProps.Visible = True
                ' Batch-entry layout: ChangeBatchOptions and DeleteBatch shown. Import is only
                ' relabelled, so whether it shows depends on its existing state.
                Case SU.Forms.frmPrOCDPayrollEntryMaint.ToString
                    barMenu.Tools(Tools.ChangeBatchOptions.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.DeleteBatch.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Caption = "Import Deduction/Tax Adjustments..."
                Case SU.Forms.frmPrOCDPayrollEntryGrid.ToString
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                ' Unlike the report options group above, the process toolbar is left untouched and
                ' the output tools are narrowed: ToPrinter and ToScreen hidden, Email shown.
                Case SU.Forms.frmPrPayrollRunReportOptions.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRunReport.ToString).Visible = True
                    barMenu.Tools(Tools.ToPrinter.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.ToScreen.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Email.ToString).SharedProps.Visible = True
                ' The employee/payee form gets this layout.
                Case SU.Forms.frmPrEmployeePayeeMaint.ToString
                    ' Combine and Convert are shown with their existing captions, while Convert2
                    ' is both shown and relabelled.
                    barMenu.Tools(Tools.Combine.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Convert.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Convert2.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Convert2.ToString).SharedProps.Caption = "Convert Rate Descriptions..."
                    ' Shown only when GetChildFormPermission returns True for the
                    ' frmPrEmployeeInquiry name. A False result hides the tool even if it was
                    ' visible before.
                    barMenu.Tools(Tools.EmployeePayeeInquiry.ToString).SharedProps.Visible = GetChildFormPermission(SU.Forms.frmPrEmployeeInquiry.ToString)
                    ' Increment is relabelled but its visibility is left as it was.
                    barMenu.Tools(Tools.Increment.ToString).SharedProps.Caption = "Increment Years of Service..."
                    barMenu.Tools(Tools.ReportList.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
                ' The single Import tool is swapped for the ImportMenu tool, and ReportList and
                ' Options are shown.
                Case SU.Forms.frmPrStaffMaint.ToString
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.ImportMenu.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.ReportList.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
                ' Batch-entry pattern like the payroll entry case: batch tools shown, Import
                ' relabelled only, Options shown.
                Case SU.Forms.frmPrAbsenceMaint.ToString
                    barMenu.Tools(Tools.ChangeBatchOptions.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.DeleteBatch.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Caption = "Import Employee Absences..."
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
                ' Time card batch grid: CopyBatch, ZeroCopyBatch and Options shown; Delete,
                ' SaveAndClear and the navigation toolbar hidden. This is the same set as the
                ' frmPrTimeCardGrid case.
                Case SU.Forms.frmPrTimeCardBatchGrid.ToString
                    barMenu.Tools(Tools.CopyBatch.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.ZeroCopyBatch.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                ' Shows the ImportMenu and DeleteMenu tools and each of their wage, deduction and
                ' tax items, plus PostEntries. Parent menu tools and their items are each made
                ' visible individually.
                Case SU.Forms.frmPrERGenerate.ToString
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.ImportMenu.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.ImportWages.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.ImportDeductions.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.ImportTaxes.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.DeleteMenu.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.DeleteDeductions.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.DeleteTaxes.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.DeleteWages.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.PostEntries.ToString).SharedProps.Visible = True
                ' Plain process layout.
                Case SU.Forms.frmPrERGenerateGrid.ToString
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                ' Report-file layout: CreateReportFile and CreateReportFile2 shown with distinct
                ' captions; New, Find, Delete, SaveAndClear and navigation hidden; Generate,
                ' Import and Import2 shown and relabelled. Transfer is only relabelled.
                Case SU.Forms.frmPrERCreate.ToString
                    barMenu.Tools(Tools.CreateReportFile.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.CreateReportFile.ToString).SharedProps.Caption = "Create BEDS Report File"
                    barMenu.Tools(Tools.CreateReportFile2.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.CreateReportFile2.ToString).SharedProps.Caption = "Create Salary Only Report File"
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.[New].ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Generate.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Generate.ToString).SharedProps.Caption = "Generate BEDS Report"
                    barMenu.Tools(Tools.Transfer.ToString).SharedProps.Caption = "Transfer Data to Employees..."
                    barMenu.Tools(Tools.Import2.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Import2.ToString).SharedProps.Caption = "Import Permitted Values"
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Caption = "Import BEDS Report"
                ' Plain process layout.
                Case SU.Forms.frmPrEISCreate.ToString
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                ' Same pattern as the frmPrERCreate case with different captions plus Display2.
                ' CreateReportFile2 is relabelled, but its visibility is left as it was.
                Case SU.Forms.frmPrEIS2Create.ToString
                    barMenu.Tools(Tools.CreateReportFile.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.CreateReportFile.ToString).SharedProps.Caption = "Create Employment/Position Report File"
                    barMenu.Tools(Tools.CreateReportFile2.ToString).SharedProps.Caption = "Create Salary Report File"
                    barMenu.Tools(Tools.Display2.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Display2.ToString).SharedProps.Caption = "Display Contracts without Positions"
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.[New].ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Generate.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Generate.ToString).SharedProps.Caption = "Generate EIS Report"
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Caption = "Import Data Elements"
                    barMenu.Tools(Tools.Import2.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Import2.ToString).SharedProps.Caption = "Import Employee IEIN"
                ' Process layout that also hides Import.
                Case SU.Forms.frmPrEmployeePositionMaint.ToString
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                ' Hides the same five tools as the payroll history inquiry case: Options, Delete,
                ' SaveAndClear, Save and New.
                Case SU.Forms.frmPrEmployeeInquiry.ToString
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Save.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.[New].ToString).SharedProps.Visible = False
                ' The record toolbar is forced visible here, unlike in the process layouts, but
                ' its Delete, SaveAndClear, New and Find tools are hidden, as is ProcessCancel.
                Case SU.Forms.frmPrOCDPayrollEntryGenerateGrid.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = True
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.ProcessCancel.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.[New].ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
                ' Generate and Transfer are shown with captions for this screen, replacing the
                ' captions those shared tools had; navigation, record-changing tools and
                ' ProcessCancel are hidden.
                Case SU.Forms.frmPrOCDGenerateToolbar.ToString
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.[New].ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.ProcessCancel.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Generate.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Generate.ToString).SharedProps.Caption = "Generate Employee Compensation Report"
                    barMenu.Tools(Tools.Transfer.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Transfer.ToString).SharedProps.Caption = "Transfer License to Custom Field"
                ' Same settings as the frmPrOCDMaint range case, but matched by the exact name
                ' only.
                Case SU.Forms.frmPrEmployeeLicenseReportOptions.ToString
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.ExportGrid.ToString).SharedProps.Visible = False
                ' Five file tools are shown, each with its own caption: two imports and the three
                ' CreateReportFile variants. Generate is shown too, while the record-changing
                ' tools and navigation are hidden.
                Case SU.Forms.frmPrStaffDemoMaint.ToString
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Caption = "Import Assignment Codes"
                    barMenu.Tools(Tools.Import2.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Import2.ToString).SharedProps.Caption = "Import Staff Position Assignments File"
                    barMenu.Tools(Tools.CreateReportFile.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.CreateReportFile.ToString).SharedProps.Caption = "Create Missing Staff ID File"
                    barMenu.Tools(Tools.CreateReportFile2.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.CreateReportFile2.ToString).SharedProps.Caption = "Create Staff Demographics File"
                    barMenu.Tools(Tools.CreateReportFile3.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.CreateReportFile3.ToString).SharedProps.Caption = "Create Staff Position Assignments File"
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.[New].ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Generate.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Generate.ToString).SharedProps.Caption = "Generate Staff Demographics"
                ' Combine and Convert are shown with captions that replace those set by other
                ' cases on the same shared tools. EmployeePayeeInquiry follows the same permission
                ' check as the employee/payee case.
                Case SU.Forms.frmPrEmployeePayeeFreqMaint.ToString
                    barMenu.Tools(Tools.Combine.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Combine.ToString).SharedProps.Caption = "Combine IDs..."
                    barMenu.Tools(Tools.Convert.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Convert.ToString).SharedProps.Caption = "Convert IDs to Alpha..."
                    barMenu.Tools(Tools.EmployeePayeeInquiry.ToString).SharedProps.Visible = GetChildFormPermission(SU.Forms.frmPrEmployeeInquiry.ToString)
                ' Batch-entry pattern: batch tools shown, Import relabelled only, Options shown.
                Case SU.Forms.frmPrPayPeriodEntryMaint.ToString
                    barMenu.Tools(Tools.ChangeBatchOptions.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.DeleteBatch.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Caption = "Import Pay Period Entries..."
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
                ' Same settings as the time card batch grid case.
                Case SU.Forms.frmPrTimeCardGrid.ToString
                    barMenu.Tools(Tools.CopyBatch.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.ZeroCopyBatch.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                ' Navigation tools First, Next, Previous and Last are hidden one by one instead of
                ' hiding mnuNavigation, so that toolbar and any other tools on it keep their
                ' state. Cancel, Delete and SaveAndClear are hidden, and DeleteBatch and the
                ' process toolbar are shown.
                Case SU.Forms.frmPrOCDEmployeePayeeMaint.ToString
                    barMenu.Tools(Tools.Cancel.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.First.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.[Next].ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Previous.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Last.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.DeleteBatch.ToString).SharedProps.Visible = True
                ' Messages layout: mnuMessages shown, navigation and record hidden, and the
                ' process toolbar left untouched.
                Case SU.Forms.frmPrOCDMessages.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuMessages.ToString).Visible = True
                ' Options, Find, Delete, SaveAndClear and the navigation toolbar are hidden; the
                ' record and process toolbars are left as they were.
                Case SU.Forms.frmPrOCDPayrollProcessToolbar.ToString
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                ' The process toolbar is shown but its Execute tool is hidden. CreateReportFile
                ' (relabelled), ReadFile and Update are shown in its place.
                Case SU.Forms.frmPrOCDPayrollRunReportToolbar.ToString
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Tools(Tools.Execute.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.CreateReportFile.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.CreateReportFile.ToString).SharedProps.Caption = "Create Electronic File"
                    barMenu.Tools(Tools.ReadFile.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Update.ToString).SharedProps.Visible = True
                ' Options and RemoveThirdDigit shown; navigation, Find, Delete and SaveAndClear
                ' hidden.
                Case SU.Forms.frmPrRemoveThirdDigitOptions.ToString
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.RemoveThirdDigit.ToString).SharedProps.Visible = True
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                ' Range between two different names: any name sorting from
                ' frmPrOCDEREmployeeGridToolbar to frmPrOCDERUpdateGridToolbar matches. For
                ' example, frmPrOCDERPositionGridToolbar would match because "P" falls between "E"
                ' and "U", while frmPrOCDEmployeePayeeGrid sorts below the lower bound ("m" before
                ' "R") and does not.
                Case SU.Forms.frmPrOCDEREmployeeGridToolbar.ToString To SU.Forms.frmPrOCDERUpdateGridToolbar.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
                ' Navigation, Delete, SaveAndClear, Find and Options hidden; the record and
                ' process toolbars are left as they were.
                Case SU.Forms.frmPrEmployeePayeeReloadMaint.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                ' Only RestoreDefaults is shown; unlike in Case Else, Options keeps its earlier
                ' state.
                Case SU.Forms.frmPrOCDRemoveToolbar.ToString
                    barMenu.Tools(Tools.RestoreDefaults.ToString).SharedProps.Visible = True
                ' Plain process layout.
                Case SU.Forms.frmPrOCDPayrollRunReportGeneratingGrid.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                ' Delete, SaveAndClear, navigation and Options hidden, with the record toolbar
                ' left visible.
                Case SU.Forms.frmPrEmployeePayeeNamesMaint.ToString
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                ' Batch-entry pattern with a time card import caption.
                Case SU.Forms.frmPrTimeCardMaint.ToString
                    barMenu.Tools(Tools.ChangeBatchOptions.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.DeleteBatch.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Caption = "Import Time Cards..."
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
                ' Process layout with Display shown.
                Case SU.Forms.frmPrOCDPayrollEntryDisplayGrid.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Display.ToString).SharedProps.Visible = True
                ' Prefix range like the frmPrOCDMaint case. It shows FindDuplicateSSN, Regenerate,
                ' Email, PrinterSetup, Options and a relabelled Import.
                Case SU.Forms.frmLookupEmployeePayeeGrid.ToString To SU.Forms.frmLookupEmployeePayeeGrid.ToString & "zzzz"
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.FindDuplicateSSN.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Regenerate.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Email.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.PrinterSetup.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Caption = "Import Box 12DD Amounts..."
                ' Plain process layout.
                Case SU.Forms.frmPrSchoolSelectMaint.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                ' Compared against a literal string instead of an SU.Forms member, so renaming
                ' that form means editing this literal. Option Compare Text still makes the match
                ' case-insensitive.
                Case "frmPrTaxTableMaster"
                    barMenu.Tools(Tools.CopyBatch.ToString).SharedProps.Visible = True
                ' A name matched by no case above only has Options hidden; every other tool keeps
                ' its state.
                Case Else
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
            End Select
            ' Runs after the Select Case and overrides it. When ShowExportGrid is True, ExportGrid
            ' and Options end up visible even where a case just hid them; for example, the
            ' frmPrOCDMaint case hides ExportGrid, but it finishes visible.
            If ShowExportGrid Then
                barMenu.Tools(Tools.ExportGrid.ToString).SharedProps.Visible = True
                barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
            End If
        Catch ex As Exception
            ' Logs under the current method's name with an empty detail string and returns
            ' normally, so the caller cannot tell that the layout was only partly applied.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

End Class
