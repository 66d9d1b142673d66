' Handles record navigation, saving, deletion and report launching for a maintenance form, driven
' by toolbar keys and by events from the main data control. Toolbar clicks go through Record,
' Navigation and ReportOpts. Navigation, find, save, most report keys and a data-group change with
' pending edits all call MaintSave first. MaintSave asks SaveChangesQuestion, may cancel the
' changes, validates through DataIsValid and then calls DataSave, and callers go on only when the
' result is not Cancel. Navigation works out a visible row index in the grid or combo and hands
' that row to the data control's DataFind. Option Compare Text makes the tool-key string
' comparisons case-insensitive.
Option Compare Text
Option Explicit On

Imports JalnoRen.SasControls

Partial Public Class frmMaint
    Inherits SasBaseClasses.SasBaseForm

#Region " Data Form Variables "
#End Region
#Region " Variables "
    ''' <summary>
    ''' Re-entry guard for PinTo. It is set while the business layer's PinTo runs and is cleared in
    ''' Finally, so a second call that arrives in the meantime returns at once without touching the
    ''' button.
    ''' </summary>
    Private mblnPinTo As Boolean
#End Region
#Region " Data Form Functions v3 "

#Region " Navigation "
    ''' <summary>
    ''' Moves to another record for a navigation tool key. Pending edits are offered for saving
    ''' first, and a Cancel answer leaves the current record in place. With a grid or combo, the
    ''' target visible index comes from the active row, is clamped to the filtered-in rows, and that
    ''' row is then activated and loaded.
    ''' </summary>
    Protected Overridable Overloads Sub Navigation(ByVal ToolKey As String, ByVal MainGrid As SuGrid, ByVal UltraCombo As Infragistics.Win.UltraWinGrid.UltraCombo, ByVal DataControl As SuDataControl)
        Dim intActive As Integer
        Dim intCount As Integer
        Dim blnDataChanged As Boolean

        Try
            ' Because And binds tighter than Or, the branch below runs when MainGrid and
            ' UltraCombo are both Nothing, or when the key is New or Filter whatever list controls
            ' are passed.
            Application.DoEvents()

            ' Trap whether the data changes
            If MainGrid Is Nothing And UltraCombo Is Nothing Or ToolKey = Tools.[New].ToString Or ToolKey = Tools.Filter.ToString Then
                ' Note, DataGroup changed will run data save
                If MaintSave(True, False, False) = DialogResult.Cancel Then
                    ' A Cancel answer keeps the user editing, so focus returns to the data
                    ' control's previous control and nothing moves; the Finally block still calls
                    ' FormBusy(False).
                    DataControl.PreviousControl.ControlFocus()
                    Exit Sub
                End If
                ' Busy state is set here and cleared in Finally on every exit path, including the
                ' early Exit Sub statements below.
                FormBusy(True)
                ' Under Option Compare Text this literal matches the New tool key; the base
                ' RecordNew only calls the data control's DataNew.
                If ToolKey = "New" Then
                    RecordNew(ToolKey)
                    Exit Sub
                End If
                Select Case ToolKey
                    Case Tools.First.ToString
                        ' With no list control, the data control steps through its own records
                        ' instead of a row index being computed.
                        DataControl.Move(SasControls.Navigation.First)
                    Case Tools.Previous.ToString
                        DataControl.Move(SasControls.Navigation.Back)
                    Case Tools.Next.ToString
                        DataControl.Move(SasControls.Navigation.Forward)
                    Case Tools.Last.ToString
                        DataControl.Move(SasControls.Navigation.Last)
                    Case Tools.Filter.ToString
                        ' Reset the filter and de-click the filter button.
                        mainMenuBar.Tools(ToolKey).SharedProps.Visible = False
                        Me.dcMainDataControl.DataIsFiltered = False
                        ' Set the default sort order
                        Dim ComboEntry As SuComboEntry
                        ' When the entry control is a combo entry, its default sorts and filters
                        ' are restored, and so are the search entry's if that is also a combo
                        ' entry; otherwise only the main data control's column filters are
                        ' dropped.
                        If suEntryID IsNot Nothing AndAlso TypeOf suEntryID Is SuComboEntry Then
                            ComboEntry = CType(suEntryID, SuComboEntry)
                            ComboEntry.ResetDefaultSorts()
                            ComboEntry.ResetDefaultFilters()
                            ComboEntry = Nothing
                            If suEntryIDSearch IsNot Nothing Then
                                If TypeOf suEntryIDSearch Is SuComboEntry Then
                                    ComboEntry = CType(suEntryIDSearch, SuComboEntry)
                                    ComboEntry.ResetDefaultSorts()
                                    ComboEntry.ResetDefaultFilters()
                                    ComboEntry = Nothing
                                End If
                            End If
                        Else
                            Me.dcMainDataControl.SearchColumnFilters = Nothing
                        End If
                        ' Search settings are switched off on both filter-reset paths.
                        DataControl.ToggleSearchSettings(False)
                End Select
                Exit Sub
            End If

            ' Return if nothing in the grid or combo is selected.
            intActive = -1
            ' An index of -1 means no row is active. The combo is used in preference to the grid
            ' when both are passed, and the grid is read only when no combo is given.
            If UltraCombo IsNot Nothing Then
                If UltraCombo.ActiveRow IsNot Nothing Then
                    intActive = UltraCombo.ActiveRow.VisibleIndex
                End If
            ElseIf MainGrid.ActiveRow IsNot Nothing Then
                intActive = MainGrid.ActiveRow.VisibleIndex
            End If

            ' Since the update could mess up the sorting/filtering/grouping, if this is a new record don't let the post update move the grid.
            If DataControl.DataIsNew And (DataControl.DataGroup = DataControl.MainDataGroup Or DataControl.DataGroup = "") And intActive = 0 Then
                intActive = -1
            End If

            ' Captured before MaintSave, because saving or discarding may change DataIsChanged.
            blnDataChanged = DataControl.DataIsChanged

            ' Asks the user, keeps the edits on No and does not clear. Cancel stops navigation;
            ' No, Yes and None (nothing changed) carry on to the move.
            Select Case MaintSave(True, False, False)
                Case DialogResult.Cancel
                    Exit Sub
                Case DialogResult.No
                    ' After a No with unsaved edits in a non-main data group, the search view is
                    ' refreshed before the rows are counted.
                    If blnDataChanged And DataControl.DataGroup <> DataControl.MainDataGroup Then
                        DataControl.SearchDataViewRefresh()
                    End If
            End Select


            ' Find the max number of records in the list.
            intCount = 0
            If UltraCombo IsNot Nothing Then
                ' intCount is the highest valid visible index: 5 filtered-in rows give 4, and an
                ' empty list gives -1, which ends navigation below.
                intCount = UltraCombo.Rows.FilteredInRowCount - 1
            ElseIf MainGrid.Rows.IsGroupByRows Then
                ' In a grouped grid, only the last child band of the first group-by row is used as
                ' the list; no rows or no child gives -1.
                If MainGrid.Rows.Count > 0 AndAlso MainGrid.Rows(0).HasChild Then
                    intCount = MainGrid.Rows(0).ChildBands(MainGrid.Rows(0).ChildBands.Count - 1).Rows.FilteredInRowCount - 1
                Else
                    intCount = -1
                End If
            Else
                intCount = MainGrid.Rows.FilteredInRowCount - 1
            End If
            If intCount < 0 Then Exit Sub

            ' Move to the selected record
            If intActive < 0 Then
                ' With no usable active row, Next becomes First and Previous becomes Last.
                ToolKey = ToolKeyNavigation(ToolKey)
            End If

            ' Example with intCount 4 and active index 3: Next gives 4, a further Next gives 5,
            ' which is clamped to 4, Previous from 0 stays 0, and Last gives 4.
            Select Case ToolKey
                Case Tools.First.ToString
                    intActive = 0
                Case Tools.Previous.ToString
                    intActive -= 1
                    If intActive < 0 Then intActive = 0
                Case Tools.Next.ToString
                    intActive += 1
                    If intActive > intCount Then
                        intActive = intCount
                    End If
                Case Tools.Last.ToString
                    intActive = intCount
            End Select

            If UltraCombo IsNot Nothing Then
                ' The combo row is activated by visible index, and NavigateCombo then loads its
                ' record.
                UltraCombo.ActiveRow = UltraCombo.Rows.GetRowAtVisibleIndex(intActive)
                NavigateCombo(DataControl, UltraCombo)
            Else
                If MainGrid.Rows.IsGroupByRows Then
                    ' The same child band that supplied the count supplies the row, so the index
                    ' refers to the same list.
                    MainGrid.ActiveRow = MainGrid.Rows(0).ChildBands(MainGrid.Rows(0).ChildBands.Count - 1).Rows.GetRowAtVisibleIndex(intActive)
                Else
                    MainGrid.ActiveRow = MainGrid.Rows.GetRowAtVisibleIndex(intActive)
                End If
                ' Exit loading the form if navigation, since it will auto load.
                If DataControl.DataOption = DataOptions.MasterDetailsView And Not (DataControl.DataGroup = DataControl.MainDataGroup Or DataControl.DataGroup = "") Then
                    MainGrid.Focus()
                Else
                    ' DataGroup is probably the wrong name.  It is used to tell the find function to retrieve the master and detail record.
                    DataControl.DataGroup = DataControl.MainDataGroup
                    ' TopControl gets focus only when there is no tab control or the first tab is
                    ' showing, so moving to another record does not pull focus off another tab.
                    If TopControl IsNot Nothing Then
                        If TabControl Is Nothing Then
                            TopControl.ControlFocus()
                        ElseIf TabControl.ActiveTab.Index = 0 Then
                            TopControl.ControlFocus()
                        End If
                    End If
                    ' Loads the record of the grid row that was just activated.
                    DataControl.DataFind(MainGrid.ActiveRow)
                End If
            End If
        Catch ex As Exception
            ' Errors are logged and not rethrown, so a failed move leaves the form usable.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            FormBusy(False)
        End Try
    End Sub
    ''' <summary>
    ''' Overridable hook for combo navigation; by default it loads the record of the combo's active
    ''' row.
    ''' </summary>
    Protected Overridable Sub NavigateCombo(ByVal DataControl As SuDataControl, ByVal UltraCombo As Infragistics.Win.UltraWinGrid.UltraCombo)
        DataControl.DataFind(UltraCombo.ActiveRow)
    End Sub
    ''' <summary>
    ''' Maps a key for the case where no row is active. Keys other than Next and Previous pass
    ''' through, so Last still goes to intCount and First to 0.
    ''' </summary>
    Protected Function ToolKeyNavigation(ByVal ToolKey As String) As String
        ' If no key is selected, the next would probably be the first, and the previous would be the last.
        Select Case ToolKey
            Case Tools.Next.ToString
                Return Tools.First.ToString
            Case Tools.Previous.ToString
                Return Tools.Last.ToString
            Case Else
                Return ToolKey
        End Select
    End Function
#End Region
#Region " Menu Bar "
    ''' <summary>
    ''' Passes the clicked state button to the business layer's PinTo. When that returns False while
    ''' the button is checked, the button is unchecked again so it shows the real state.
    ''' </summary>
    Private Sub PinTo(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Dim blnPinTo As Boolean
        If mblnPinTo Then Exit Sub
        Try
            mblnPinTo = True
            blnPinTo = DirectCast(BusLayer, Business.SasBusiness).PinTo(CType(e.Tool, Infragistics.Win.UltraWinToolbars.StateButtonTool), Me)
            If Not blnPinTo AndAlso CType(e.Tool, Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
                CType(e.Tool, Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            mblnPinTo = False
        End Try
    End Sub
    ''' <summary>
    ''' Only the six record keys go to Record(String); any other key from this menu goes to
    ''' ModuleSpecificOptions.
    ''' </summary>
    Private Sub Record(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            Select Case e.Tool.Key
                Case Tools.Find.ToString, Tools.Save.ToString, Tools.Delete.ToString, Tools.Cancel.ToString, Tools.SaveAndClear.ToString, Tools.SaveAndPrint.ToString
                    Record(e.Tool.Key)
                Case Else
                    ModuleSpecificOptions(e)
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Delete and Cancel run only when their confirmation question returns True. SaveAndClear
    ''' starts a new record after saving, and SaveAndPrint prints without clearing.
    ''' </summary>
    Private Sub Record(ByVal ToolKey As String)
        Try
            Select Case ToolKey
                Case Tools.Find.ToString
                    RecordFind()
                Case Tools.Save.ToString
                    RecordSave(False)
                Case Tools.Delete.ToString
                    If DeleteQuestion() Then RecordDelete()
                Case Tools.Cancel.ToString
                    If CancelQuestion() Then RecordCancel()
                Case Tools.SaveAndClear.ToString
                    RecordSave(True)
                Case Tools.SaveAndPrint.ToString
                    RecordSave(False, True, False)
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    Protected Overridable Sub RecordNew(ByVal ToolKey As String)
        dcMainDataControl.DataNew()
    End Sub
    Protected Overridable Sub RecordNew(ByVal RaiseDataViewRefresh As Boolean, ByVal SetTopControl As Boolean)
        dcMainDataControl.DataNew(RaiseDataViewRefresh, SetTopControl)
    End Sub
    ''' <summary>
    ''' Shows a busy message while deleting. A modal form with CloseIfModal set closes after the
    ''' delete.
    ''' </summary>
    Protected Overridable Sub RecordDelete()
        FormBusy(True, "Deleting...")
        dcMainDataControl.DataDelete()
        If Modal And CloseIfModal Then FormClose(False)
    End Sub
    ''' <summary>
    ''' Pending edits are offered for saving, and the search opens unless the answer is Cancel.
    ''' </summary>
    Protected Overridable Sub RecordFind()
        If MaintSave(True, False, False) <> DialogResult.Cancel Then
            MainSearch()
        End If
    End Sub
    Protected Overridable Sub RecordCancel()
        dcMainDataControl.DataCancelChanges()
    End Sub
    Protected Overridable Sub RecordSave(ByVal Clear As Boolean)
        RecordSave(Clear, False, False)
    End Sub
    ''' <summary>
    ''' MaintSave with bolAsk False saves without a prompt, but validation still applies. A None
    ''' result (nothing changed) is not Cancel, so print, close and clear still happen.
    ''' </summary>
    Protected Overridable Sub RecordSave(ByVal Clear As Boolean, ByVal Print As Boolean, ByVal OverrideClose As Boolean)
        ' MaintSave function handles the question of save or validation question.
        If ReadOnlyRights Then
            MessageBox.Show("You don't have rights to save changes.", NortaNix.SystemSettings.ApplicationTitle)
        ElseIf MaintSave(False, False, Clear) <> DialogResult.Cancel Then
            ' Once you save, then print the form and/or close it.
            If Print Then RecordPrint()
            ' Perform close on save, prior to clear, since in single transaction docs, close on save NOT clear could give an error that you cannot create two new records at the same time.
            If Not OverrideClose AndAlso ((Modal AndAlso CloseIfModal) OrElse CloseOnSave) Then
                ' Closing takes priority over clearing, and OverrideClose stops the close. Clear
                ' is acted on only when the form stays open.
                FormClose(False)
            ElseIf Clear Then
                ' Assume the ToolKey is New
                RecordNew(Tools.Save.ToString)
            End If
        End If
    End Sub
    Protected Overridable Sub RecordPrint()
        System.Windows.Forms.MessageBox.Show("This would print.")
    End Sub
    ''' <summary>
    ''' PrintForms and ReportList keys go to their own overridable methods; every other key runs the
    ''' report whose key is in the tool's Tag.
    ''' </summary>
    Protected Overridable Sub ReportOpts(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case Tools.PrintForms.ToString
                PrintForms()
            Case Tools.ReportList.ToString
                ReportList()
            Case Else
                ' Here a No answer also discards the edits (CancelChangesOnNo True) before the
                ' report starts; Cancel stops the report.
                If MaintSave(True, True, False) = DialogResult.Cancel Then Exit Sub
                Dim ReportDefaults As New NortaNix.ReportDefaults(FormKey)
                If TypeOf e.Tool.Owner Is Infragistics.Win.UltraWinToolbars.PopupMenuTool Then
                    ' Call reportparamatersset only if the report is run from a popup menu.
                    With CType(e.Tool.Owner, Infragistics.Win.UltraWinToolbars.PopupMenuTool)
                        ' The popup menu's Tag supplies the report category, and the form's own
                        ' values are filled in only for reports started from a popup menu.
                        ReportDefaults.CategoryKey = .SharedProps.Tag
                        ' This sets the values on the ReportDefaults object that are built into the form.  i.e. employee id, teamname, and the assigned filters.
                        Me.ReportParametersSet(ReportDefaults)
                    End With
                End If
                ' The tool's Tag is converted to the Integer report key when it is passed.
                RunReport(e.Tool.SharedProps.Tag, ReportDefaults)
        End Select
    End Sub
    ''' <summary>
    ''' Opens the report runner without blocking, handing it this form's permission, the report key
    ''' and the prepared defaults; errors are logged.
    ''' </summary>
    Protected Overridable Sub RunReport(ByVal ReportKey As Integer, ByVal sReportDefaults As NortaNix.ReportDefaults)
        Dim frm As frmRwRunReport
        Try
            frm = New frmRwRunReport()
            frm.FormPermission = Me.FormPermission
            frm.ParentKey = ReportKey
            frm.ReportDefaults = sReportDefaults
            frm.Show()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    Protected Overridable Sub ReportList()

    End Sub
    ''' <summary>
    ''' Fills report defaults in order: check-book and pay-type values for the check-book and
    ''' payroll modules, then part status and location type, then batch or current month, then the
    ''' employee, COA and vendor values that are filled in. Any exception is discarded, so the
    ''' defaults set before it remain.
    ''' </summary>
    Protected Overridable Sub ReportParametersSet(ByRef ReportDefaults As NortaNix.ReportDefaults)
        Try
            Select Case Me.Module
                Case NortaNix.SU.LookUpValues.Modules.frmACCheckBook
                    ReportDefaults.SetValues(NortaNix.SU.RwParameterTypes.CheckBook, "CD")
                Case NortaNix.SU.LookUpValues.Modules.frmPayroll
                    ReportDefaults.SetValues(NortaNix.SU.RwParameterTypes.CheckBook, "PR")
                    ReportDefaults.SetValues(NortaNix.SU.RwParameterTypes.PayType, "'Extra','Pay Off Contracts','Regular','Void'", "Extra,Pay Off Contracts,Regular,Void", Nothing)
            End Select
            ReportDefaults.SetValues(NortaNix.SU.RwParameterTypes.PartStatus, "Hired")
            ReportDefaults.SetValues(NortaNix.SU.RwParameterTypes.ADLocationTypes, "Primary Address")
            ' With a batch row, its BatchID fills both the single and the array batch parameter;
            ' without one, the month parameter is set from today's date.
            If BatchDataRow IsNot Nothing Then
                ReportDefaults.SetValues(NortaNix.SU.RwParameterTypes.Batch, EVDEREL.EVDERELStrings.StringValue(BatchDataRow, NortaNix.SU.Fields.BatchID.ToString))
                ReportDefaults.SetValues(NortaNix.SU.RwParameterTypes.BatchArray, EVDEREL.EVDERELStrings.StringValue(BatchDataRow, NortaNix.SU.Fields.BatchID.ToString))
            Else
                ReportDefaults.SetMonthParameter(NortaNix.SU.RwParameterTypes.Month, Date.Today)
            End If
            ' Each control value is added only when the control exists and its text is not empty.
            If suEmployeeIDControl IsNot Nothing AndAlso suEmployeeIDControl.TextBoxText <> "" Then
                ReportDefaults.SetValues(NortaNix.SU.RwParameterTypes.EmployeeID, suEmployeeIDControl.TextBoxText)
            End If
            If suCOAControl IsNot Nothing AndAlso suCOAControl.TextBoxText <> "" Then
                ReportDefaults.SetValues(NortaNix.SU.RwParameterTypes.COA, suCOAControl.TextBoxText)
            End If
            If suVendorIDControl IsNot Nothing AndAlso suVendorIDControl.TextBoxText <> "" Then
                ReportDefaults.SetValues(NortaNix.SU.RwParameterTypes.VendorID, suVendorIDControl.TextBoxText)
            End If
        Catch ex As Exception
        End Try
    End Sub
    Protected Overridable Sub PrintForms()

    End Sub
    Protected Overridable Sub RunReport(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
    End Sub
#End Region
#Region " Database Change Handlers "
    ''' <summary>
    ''' The short form: asks (unless bolAsk is False), cancels the changes on No, and clears after the save.
    ''' </summary>
    Protected Function MaintSave(Optional ByVal bolAsk As Boolean = True, Optional ByVal CancelChangesOnNo As Boolean = True) As DialogResult
        ' Short form: Clear is always True, so a confirmed save also clears the form.
        Return MaintSave(bolAsk, CancelChangesOnNo, True)
    End Function
    Protected Overridable Function MaintSave(ByVal bolAsk As Boolean, ByVal CancelChangesOnNo As Boolean, ByVal Clear As Boolean) As DialogResult
        ' The form is brought to the front so that it is visible behind any prompt, and the
        ' buttons default to Yes, No and Cancel.
        Me.BringToFront()
        Return MaintSave(bolAsk, CancelChangesOnNo, MessageBoxButtons.YesNoCancel, Clear)
    End Function
    ''' <summary>
    ''' Returns Cancel when the user cancels, validation fails or an error occurs; No or None when
    ''' nothing is saved; otherwise the result of DataSave.
    ''' </summary>
    Protected Overridable Function MaintSave(ByVal bolAsk As Boolean, ByVal CancelChangesOnNo As Boolean, ByVal MessageBoxButton As MessageBoxButtons, ByVal Clear As Boolean) As DialogResult
        Dim Result As DialogResult
        Try
            Result = MaintSaveQuestion(bolAsk, CancelChangesOnNo, MessageBoxButton)
            If Result = DialogResult.Yes Then
                Result = DataSave(Clear)
            End If
            Return Result
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
            Return DialogResult.Cancel
        End Try
    End Function
    ''' <summary>
    ''' Re-entry guard for MaintSaveQuestion, set during the prompt and validation and cleared in
    ''' Finally.
    ''' </summary>
    Private mblnMaintSaveIsBusy As Boolean
    Protected Overridable Function MaintSaveQuestion(ByVal bolAsk As Boolean, ByVal CancelChangesOnNo As Boolean, ByVal MessageBoxButton As MessageBoxButtons) As DialogResult
        ' A read-only user never saves, so callers treat the form as declined; a nested call while
        ' busy reports None, as if nothing had changed.
        If ReadOnlyRights Then Return DialogResult.No
        If mblnMaintSaveIsBusy Then Return DialogResult.None
        Try
            mblnMaintSaveIsBusy = True
            Dim Result As DialogResult = SaveChangesQuestion(bolAsk, "Record Changed", "", MessageBoxButton)
            ' On No, the edits are thrown away only when the caller asks for that; navigation
            ' passes False and keeps them.
            If Result = DialogResult.No And CancelChangesOnNo Then
                RecordCancel()
            End If
            If Result <> DialogResult.Yes Then Return Result
            Dim strStatusMessage As String = "Data failed validation."
            Dim strValidationToolTip As String = ""
            ' Validation failure turns a Yes into Cancel and shows the status message with the
            ' invalid-control tooltip.
            If Not DataIsValid(strValidationToolTip, strStatusMessage) Then
                StatusMessage(strStatusMessage, True, strValidationToolTip)
                Return DialogResult.Cancel
            End If
            Return Result
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
            Return DialogResult.Cancel
        Finally
            mblnMaintSaveIsBusy = False
        End Try
    End Function
    ''' <summary>
    ''' A cancelled operation reports its own message with an empty tooltip. Otherwise the data
    ''' control's message is used, or a default.
    ''' </summary>
    ''' <summary>Validates the data without handing back the messages.</summary>
    Protected Function DataIsValid() As Boolean
        ' Passes temporary strings by reference, so the messages are discarded and only the pass
        ' or fail result is returned.
        Return DataIsValid("", "")
    End Function
    ''' <summary>
    ''' Returns True when DataValidate passes. Otherwise it reports the cancelled-operation message
    ''' with an empty tooltip, or else the data control's validation message or the default, with
    ''' the list of invalid controls.
    ''' </summary>
    Protected Overridable Function DataIsValid(ByRef ValidationToolTip As String, ByRef StatusMessage As String) As Boolean
        Dim strValidationToolTip As String
        If DataValidate() Then Return True
        If Me.dcMainDataControl.OperationCanceled Then
            StatusMessage = "Operation cancelled."
            ValidationToolTip = ""
            Return False
        End If
        If dcMainDataControl.ValidationMessageError <> "" Then
            StatusMessage = dcMainDataControl.ValidationMessageError
        Else
            StatusMessage = "Data failed validation."
        End If
        strValidationToolTip = dcMainDataControl.GetInvalidControls()
        ValidationToolTip = strValidationToolTip
        Return False
    End Function
    ''' <summary>
    ''' Overridable so that validation can add checks to the data control's own DataValidate.
    ''' </summary>
    Protected Overridable Function DataValidate() As Boolean
        Return dcMainDataControl.DataValidate()
    End Function
    Protected Overridable Function SaveChangesQuestion(ByVal bolAsk As Boolean, ByVal strHeading As String, ByVal strQuestion As String) As DialogResult
        Return SaveChangesQuestion(bolAsk, strHeading, strQuestion, MessageBoxButtons.YesNoCancel)
    End Function
    ''' <summary>
    ''' Returns Yes to save, No to discard, Cancel to keep editing, and None when nothing changed.
    ''' With bolAsk False and pending changes, it returns Yes without any prompt.
    ''' </summary>
    Protected Overridable Function SaveChangesQuestion(ByVal bolAsk As Boolean, ByVal strHeading As String, ByVal strQuestion As String, ByVal MessageBoxButton As MessageBoxButtons) As DialogResult
        Dim Result As DialogResult
        ' Yes=Save
        ' No=! Save
        ' Cancel=Continue Editing
        Try
            ' For read-only users the changed flag is reset so that no later prompt appears. The
            ' error box is shown only on an explicit save (bolAsk False).
            If ReadOnlyRights Then
                If Not bolAsk Then
                    MessageBox.Show("You don't have rights to save changes.", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                DataChanged(False)
                Return DialogResult.No
            End If
            ' No pending changes returns None, which callers treat like No and do not save.
            If Not DataChanged() Then Return DialogResult.None
            If strQuestion <> "" And bolAsk = True Then
                ' A custom question is used only when one is given and asking is on; otherwise the
                ' standard question below is used.
                Result = MessageBox.Show(strQuestion, NortaNix.SystemSettings.ApplicationTitle, MessageBoxButton, MessageBoxIcon.Question)
                If Result = DialogResult.No Then
                    ' Declining clears the changed flag, so the same edits are not asked about
                    ' again.
                    DataChanged(False)
                    Return Result
                End If
            ElseIf bolAsk And DataChanged() Then
                Result = MessageBox.Show("Save changes before continuing?", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButton, MessageBoxIcon.Question)
                If Result = DialogResult.No Then
                    DataChanged(False)
                    Return Result
                End If
            Else
                Result = DialogResult.Yes
            End If
            Return Result
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
            Return DialogResult.Cancel
        End Try
    End Function

    ''' <summary>
    ''' Runs after the data control adds a new record: it lets the form's hook react, then clears
    ''' the search bar and the status line unless the form is closing.
    ''' </summary>
    Private Sub dcMainDataControl_AddNewAdditional(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcMainDataControl.AddNewAdditional
        If Loaded Then Me.BringToFront()
        AddNewAdditional(e)
        If FormIsClosing Then Exit Sub
        ' Search bar should be refreshed from searching.
        SearchBarClear()
        StatusMessage("")
    End Sub
    ''' <summary>
    ''' Forwards the data control's delete-completed event to the overridable DeleteDone.
    ''' </summary>
    Private Sub dcMainDataControl_DeleteDone(ByVal Sender As Object, ByVal e As UpdateEventArgs) Handles dcMainDataControl.DeleteDone
        DeleteDone(e)
    End Sub
    Private Sub dcMainDataControl_DataGroupChanged(ByVal Sender As Object, ByVal e As DataGroupEventArgs) Handles dcMainDataControl.DataGroupChanged
        DataGroupChanged(Sender, e)
    End Sub
    ''' <summary>
    ''' Runs when the data control's data group changes. Edits are offered for saving first, with No
    ''' discarding them; a Cancel answer sets e.Cancel so the group change is refused.
    ''' </summary>
    Protected Overridable Sub DataGroupChanged(ByVal Sender As Object, ByVal e As DataGroupEventArgs)
        Dim Result As DialogResult
        If e.DataChanged Then
            Result = MaintSave(True, True, False)
            If Result = DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        ' Returning to the main group starts a new record with a view refresh and focus on the top
        ' control. Any other group clears without either, then refreshes the search view itself.
        If e.NewDataGroup = e.MainDataGroup Then
            RecordNew(True, True)
        Else
            ' Change the datagroup and clear the form.
            RecordNew(False, False)
            dcMainDataControl.SearchDataViewRefresh()
        End If
    End Sub
    Private Sub dcMainDataControl_DataFindFailed(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcMainDataControl.DataFindFailed
        DataFindFailed(Sender, e)
    End Sub
    ''' <summary>
    ''' Empty overridable hook for a record lookup that fails; the base form does nothing.
    ''' </summary>
    Protected Overridable Sub DataFindFailed(ByVal Sender As Object, ByVal e As DataEventArgs)
    End Sub
    ''' <summary>
    ''' Forwards the data control's view-refresh event to MainDataViewRefresh.
    ''' </summary>
    Private Sub dcMainDataControl_DataViewRefresh(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcMainDataControl.DataViewRefresh
        MainDataViewRefresh()
    End Sub
    ''' <summary>
    ''' Runs when a record is loaded for editing. The hook may set e.Cancel to skip the search-bar
    ''' update, the refresh and AfterEdit.
    ''' </summary>
    Private Sub dcMainDataControl_EditAdditional(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcMainDataControl.EditAdditional
        Try
            If Loaded Then Me.BringToFront()
            EditAdditional(e)
            If e.Cancel Then Exit Sub
            SearchBarUpdate()
            ' The status line is left alone during save events, so a message set by the save is
            ' not wiped.
            If Not dcMainDataControl.InDataSaveEvents Then StatusMessage("")
            Me.Refresh()
            AfterEdit(e)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
#End Region
#End Region

End Class
