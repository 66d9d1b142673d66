' Sets up a shared maintenance form that many other forms build on. On load it makes sure a
' business layer exists, sets up the toolbar, and gives the same business layer to the main data
' control. Which tools and toolbars appear on barMenu depends on the form's Name. ShowExportGrid
' and ShowPrintGrid can add grid tools after that choice is made. ChildFormVisible adjusts extra
' tools when a child form reports its option state, and LoadFont applies stored font settings to a
' control. Every method here catches and logs its own exceptions instead of passing them to the
' caller.
Option Compare Text

Imports JalnoRen.Business
Imports JalnoRen.Data
Imports JalnoRen.SasControls

''' <summary>
''' The class is marked as not CLS-compliant, so consumers in other .NET languages get no CLS
''' guarantees about its public and protected members.
''' </summary>
<CLSCompliant(False)> _
Public Class frmSuMaint
    Inherits frmMaint

    ''' <summary>
    ''' A BusLayer set before Load is kept. A new SasBusiness is created only when none exists, so
    ''' the form and its data control share one instance. If the constructor throws, the toolbar and
    ''' data control steps are skipped and the error is only logged.
    ''' </summary>
    Private Sub frmSuMaint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If BusLayer Is Nothing Then
                BusLayer = New SasBusiness
            End If
            ' ToolBarSettings logs its own exceptions and does not rethrow them, so the data
            ' control still gets the business layer even if a toolbar lookup fails.
            ToolBarSettings()
            ' The main data control is given the same object the form holds, not a copy made here,
            ' so both work through one business layer.
            dcMainDataControl.BusLayer = BusLayer
        Catch expError As Exception
            LogError(expError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs from Load, once the business layer is set. Tools and toolbars are looked up by the
    ''' string name of a Tools or ToolBars enum member, so the keys defined in barMenu must match
    ''' those names exactly. Each case changes only what it mentions. Anything it leaves alone keeps
    ''' the visibility set at design time or by the base form.
    ''' </summary>
    Private Sub ToolBarSettings()
        Try
            ' Points the inherited mainMenuBar at this form's barMenu before any visibility
            ' changes are made.
            mainMenuBar = barMenu
            ' Forms are matched by their Name property, so a derived form must set Name to the
            ' matching NortaNix.SU.Forms value. Option Compare Text makes these matches
            ' case-insensitive. A name with no case here falls to Case Else.
            Select Case Me.Name
                ' Shows only the process toolbar and hides Options. ShowExportGrid can still turn
                ' Options back on further down.
                Case NortaNix.SU.Forms.frmSuUserTypeTasks.ToString
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                ' Like the task form above, but Options and EditPath are explicitly shown.
                Case NortaNix.SU.Forms.frmSuBackup.ToString
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.EditPath.ToString).SharedProps.Visible = True
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                ' Process-style forms: the navigation and record toolbars are hidden and the
                ' process toolbar is shown. No single tool is changed, so tool visibility stays as
                ' designed.
                Case NortaNix.SU.Forms.frmSuReportExport.ToString, _
                     NortaNix.SU.Forms.frmSuReportImport.ToString, _
                     NortaNix.SU.Forms.frmPrProcess.ToString, _
                     NortaNix.SU.Forms.frmSuLetterExport.ToString, _
                     NortaNix.SU.Forms.frmSuReportMaint.ToString, _
                     NortaNix.SU.Forms.frmSuProcess.ToString, _
                     NortaNix.SU.Forms.frmAsProcess.ToString, _
                     NortaNix.SU.Forms.frmAsProgress.ToString, _
                     NortaNix.SU.Forms.frmApBatchPost.ToString, NortaNix.SU.Forms.frmFaBatchPost.ToString, NortaNix.SU.Forms.frmGlBatchPost.ToString, _
                     NortaNix.SU.Forms.frmPrBatchPost.ToString, NortaNix.SU.Forms.frmSuBatchChangeMonth.ToString, NortaNix.SU.Forms.frmSuCombineIDs.ToString, _
                     NortaNix.SU.Forms.frmApCostCentersCombine.ToString, NortaNix.SU.Forms.frmFaRoomsCombine.ToString, NortaNix.SU.Forms.frmGlCoaCombine.ToString, _
                     NortaNix.SU.Forms.frmSuConvertID.ToString, NortaNix.SU.Forms.frmApDirectDeposit.ToString, NortaNix.SU.Forms.frmApDirectDepositPrenote.ToString, _
                     NortaNix.SU.Forms.frmPrDirectDeposit.ToString, NortaNix.SU.Forms.frmPrDirectDepositPrenote.ToString, NortaNix.SU.Forms.frmSuEmail.ToString, _
                     NortaNix.SU.Forms.frmSuEmailSelection.ToString, NortaNix.SU.Forms.frmSuNewPassword.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                ' Same toolbar layout as the process-style list above, with the ProcessFind tool
                ' also shown.
                Case NortaNix.SU.Forms.frmSuProcessFind.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.ProcessFind.ToString).SharedProps.Visible = True

                ' The navigation and record toolbars are left as they were. The move toolbar is
                ' docked on the right, Import, Export and Options are shown, and ProcessCancel is
                ' hidden.
                Case NortaNix.SU.Forms.frmUtLetterExportPrint.ToString, _
                    NortaNix.SU.Forms.frmUtLetterImportPrint.ToString, _
                    NortaNix.SU.Forms.frmNgProcessOffers.ToString, _
                    NortaNix.SU.Forms.frmNgProcessOffersQuery.ToString
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.ProcessCancel.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuMove.ToString).DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Export.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True

                Case NortaNix.SU.Forms.frmSuAddEmployeeUsers.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.PinTo.ToString).SharedProps.Visible = False
                ' Uses the same right-docked move toolbar and hidden ProcessCancel as the letter
                ' forms, but does not show Import, Export or Options.
                Case NortaNix.SU.Forms.frmApImportARules.ToString, _
                        NortaNix.SU.Forms.frmFaImportFileLayout.ToString
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.ProcessCancel.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuMove.ToString).DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
                ' Process layout with ProcessFind shown. Delete and SaveAndClear are hidden, so
                ' records found cannot be removed or saved-and-cleared from the menu.
                Case NortaNix.SU.Forms.frmApImportApBank.ToString, _
                        NortaNix.SU.Forms.frmApImportCheckTemplate.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.ProcessFind.ToString).SharedProps.Visible = True
                ' The process toolbar is not touched here, so it keeps its design-time visibility,
                ' while navigation, record and Options are hidden.
                Case NortaNix.SU.Forms.frmPrEmployeeShift.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                ' Delete, SaveAndClear and Find are hidden along with the navigation and record
                ' toolbars.
                Case NortaNix.SU.Forms.frmApHistoricalPo.ToString, _
                     NortaNix.SU.Forms.frmApProject.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
                Case NortaNix.SU.Forms.frmPpStudentSoftware.ToString
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                ' Plain process layout with no tool-level changes.
                Case NortaNix.SU.Forms.frmSuNgStatus.ToString
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                ' PrintGrid is shown here whatever ShowPrintGrid holds. Display, Options and
                ' DeleteRows are shown too, and ProcessCancel is hidden.
                Case NortaNix.SU.Forms.frmApChartOfAccounts.ToString, _
                     NortaNix.SU.Forms.frmFaAccumulatedDepreciationType.ToString
                    barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.Display.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.DeleteRows.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.ProcessCancel.ToString).SharedProps.Visible = False
                ' Like the letter forms, plus FilterRecords. The navigation and record toolbars
                ' are left as they were.
                Case NortaNix.SU.Forms.frmPrEducationalIncome.ToString
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.FilterRecords.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.ProcessCancel.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuMove.ToString).DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Export.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
                ' Only makes sure the process toolbar is visible and ProcessCancel is hidden. All
                ' other toolbars keep their existing state.
                Case NortaNix.SU.Forms.frmCrGrading.ToString, _
                        NortaNix.SU.Forms.frmCrStudentTestScores.ToString, _
                        NortaNix.SU.Forms.frmSuFileImport.ToString, NortaNix.SU.Forms.frmGlExportChecks.ToString, _
                        NortaNix.SU.Forms.frmApLabelSetup.ToString, NortaNix.SU.Forms.frmPrLabelSetup.ToString, _
                        NortaNix.SU.Forms.frmApCheckSetup.ToString, NortaNix.SU.Forms.frmPrChckStpPayee.ToString, NortaNix.SU.Forms.frmPrChkStpEmpl.ToString, _
                        NortaNix.SU.Forms.frmApCheckWritingSoftwareSetup.ToString, NortaNix.SU.Forms.frmPrCheckWritingSoftwareSetup.ToString
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.ProcessCancel.ToString).SharedProps.Visible = False
                ' All three main toolbars are hidden, so ChangeDatabase is the main visible
                ' action. PinTo and Reports are hidden.
                Case NortaNix.SU.Forms.frmConvert.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = False
                    barMenu.Tools(Tools.ChangeDatabase.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.PinTo.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Reports.ToString).SharedProps.Visible = False
                Case NortaNix.SU.Forms.frmGrIncomExpenStateMaint.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                ' Swaps the usual toolbars for the run-report toolbar, shows PrinterSetup and
                ' hides Queue.
                Case NortaNix.SU.Forms.frmSuRunReport.ToString, _
                     NortaNix.SU.Forms.frmPrReports.ToString
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRunReport.ToString).Visible = True
                    barMenu.Tools(Tools.Queue.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.PrinterSetup.ToString).SharedProps.Visible = True
                ' Explicitly shows the move toolbar, which Case Else would hide. The record
                ' toolbar is left visible, but Delete, SaveAndClear and Find are hidden.
                Case NortaNix.SU.Forms.frmSuDatabase.ToString
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.RestoreDefaults.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuMove.ToString).Visible = True
                ' Keeps the record toolbar but hides its Delete, SaveAndClear and Find tools, and
                ' hides the navigation and process toolbars.
                Case NortaNix.SU.Forms.frmPpMusicMaint.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = False
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
                ' Process layout with Execute hidden.
                Case NortaNix.SU.Forms.frmFaInventoryExport.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.Execute.ToString).SharedProps.Visible = False
                ' Same settings as the music maintenance case.
                Case NortaNix.SU.Forms.frmFaMaintGroup.ToString
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = False
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
                ' ChangePassword and Options are shown and Delete is hidden. The navigation and
                ' record toolbars are left as they were.
                Case NortaNix.SU.Forms.frmSuChangePassword.ToString
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.ChangePassword.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = False
                ' Process layout where Refresh is shown in place of Execute and ProcessCancel.
                ' Options is hidden, although ShowExportGrid can restore it.
                Case NortaNix.SU.Forms.frmApAllStudentReimbursements.ToString
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.ProcessCancel.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Execute.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Refresh.ToString).SharedProps.Visible = True
                ' Options is set to True here even though no case before it changed it for this
                ' form.
                Case NortaNix.SU.Forms.frmSuAbout.ToString
                    barMenu.Tools(Tools.Cancel.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.ProcessCancel.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuMove.ToString).DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
                    barMenu.Tools(Tools.Import.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Export.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
                ' Reached by any name not listed above, including a form whose Name was never
                ' changed. The navigation and record toolbars stay as they were. The process and
                ' move toolbars and RestoreDefaults are hidden.
                Case Else
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuMove.ToString).Visible = False
                    barMenu.Tools(Tools.RestoreDefaults.ToString).SharedProps.Visible = False
            End Select
            ' Runs after the Select for every form, so it can undo a case's choice. For example,
            ' frmSuUserTypeTasks with ShowExportGrid True ends with Options visible.
            If ShowExportGrid Then
                barMenu.Tools(Tools.ExportGrid.ToString).SharedProps.Visible = True
                barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
            End If
            ' Can only turn PrintGrid on. A False value leaves whatever the case chose, so
            ' frmSuDatabase still shows it.
            If ShowPrintGrid Then
                barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
            End If
        Catch expError As Exception
            LogError(expError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Form names are compared the same case-insensitive way as in ToolBarSettings. Names outside
    ''' the two cases skip the Select, and only the Options step below applies to them.
    ''' </summary>
    Protected Overrides Sub ChildFormVisible(ByVal FormName As String, ByVal OptionVisible As Boolean)
        Try
            ' The caller's flag is used as given, except for the one case below that overrides it.
            Select Case FormName
                Case NortaNix.SU.Forms.frmApImportARules.ToString, _
                        NortaNix.SU.Forms.frmFaImportFileLayout.ToString
                    ' For the two import-layout forms, CheckWritingSoftware follows the flag both
                    ' ways, so it can be hidden as well as shown.
                    barMenu.Tools(Tools.CheckWritingSoftware.ToString).SharedProps.Visible = OptionVisible
                Case NortaNix.SU.Forms.frmSuAddEmployeeUsers.ToString
                    ' OptionVisible is passed ByVal, so forcing it True changes only the local
                    ' copy and not the caller's variable.
                    OptionVisible = True
                    barMenu.Tools(Tools.ChangePassword.ToString).SharedProps.Visible = OptionVisible
            End Select
            ' A False flag never hides Options here; it only leaves the menu as it was. For
            ' frmSuAddEmployeeUsers the flag is forced True, so Options is always shown for
            ' that form.
            If OptionVisible Then
                barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
            End If
        Catch expError As Exception
            LogError(expError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Builds a font from the stored settings and applies it, with the stored colour, to the given
    ''' control. The ChangeData flag decides whether the font name is also pushed into the control
    ''' as its data.
    ''' </summary>
    Protected Sub LoadFont(ByVal TextBox As SuControlParent, ByVal FontStruc As NortaNix.FontSettings, ByVal ChangeData As Boolean)
        ' Any exception here is caught and logged but not rethrown. If ChangeData fails, the
        ' font may already have been set.
        Try
            ' Only used for this call. It is handed straight to the control and is not kept by
            ' this form.
            Dim objFont As Font

            ' Bold, italic, underline, strikeout, name and size are all taken from FontStruc, in
            ' the order FontCreate expects them.
            objFont = EVDEREL.EVDERELMisc.FontCreate(FontStruc.FontBold, FontStruc.FontItalics, FontStruc.FontUnderline, FontStruc.FontStrikeout, FontStruc.FontName, FontStruc.FontSize)
            ' ForeColor is read as one packed ARGB integer. For example, -16777216 (&HFF000000)
            ' gives opaque black, and a value whose top byte is zero gives a fully transparent
            ' colour.
            TextBox.TextBoxFontSet(objFont, Color.FromArgb(FontStruc.ForeColor))
            If ChangeData Then
                ' Passes the font name with the TextChanged validation code. This happens after
                ' the font is set, so a failure here still leaves the new font applied.
                TextBox.ChangeData(FontStruc.FontName, ValidationCodes.TextChanged)
            End If
        Catch expError As Exception
            LogError(expError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

End Class
