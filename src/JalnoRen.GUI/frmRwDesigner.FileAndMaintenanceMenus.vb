#Region " Using "

Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Design
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTree
Imports SasBaseClasses.clsGeneral
Imports SasBaseClasses.clsUtility
Imports JalnoRen.Business
Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls
Imports NortaNix

#End Region

Partial Public Class frmRwDesigner
    Inherits SasBaseClasses.SasBaseForm

#Region " Class level variables "

#End Region ' Class level variables

#Region " Menu => File "

    Private Sub Menu_File(ByVal strToolKey As String)
        Select Case strToolKey
            ' Tool keys are matched by enum name. Printer Setup does nothing here.
            Case ToolsFile.Execute.ToString : MenuFile_Execute()
            Case ToolsFile.Save.ToString : MenuFile_ReportSave()
            Case ToolsFile.SaveAs.ToString : MenuFile_ReportSaveAs()
            Case ToolsFile.PrinterSetup.ToString : ' Do nothing
            Case ToolsFile.PrintScreen.ToString : MyBase.PrintForm()
            Case ToolsFile.ReportSettings.ToString : MenuFile_ReportSettings()
            Case ToolsFile.Close.ToString : Me.Close()
        End Select
    End Sub

    ''' <summary>
    '''     <para>
    '''         Forces the report running on a report template.
    '''     </para>
    ''' </summary>
    Private Sub MenuFile_Execute()

        Try
            CursorState(True)
            Application.DoEvents()

            ' Validate that all report fields exist in the database and are active.
            Dim objVR As New clsRwValidateFields(_ViewGroupDetails, _Formulas, _Variables, _SystemFields)
            objVR.ValidateReportFields(ardMain.Report, _Report.ReportType, False, True, True, _
                False, False, True)
            ' The cursor is reset before the errors question is shown. The Finally resets it again
            ' on every other path.
            CursorState(False)

            If objVR.ErrorsExist Then
                Dim ansQuestion As DialogResult = MessageBox.Show("Report errors detected. " & _
                    "View the errors?" & Environment.NewLine & Environment.NewLine & "Otherwise, click No to run" & _
                    " the report. (Doing so may take longer, result in [?] fields, or it may not run at all.)", _
                    "Report Errors", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)

                Select Case ansQuestion
                    Case DialogResult.Yes
                        objVR.DisplayErrors(ardMain)
                        Return

                    ' No falls through and runs the report despite the errors.
                    Case DialogResult.No ' Run the report despite the errors.

                    Case DialogResult.Cancel ' Cancel running the report.
                        Return

                End Select
            End If

            ' _Report.ActiveReport is set before the run screen is given _Report.
            _Report.ActiveReport = DesignerReportClone()

            ' The defaults are the current month and year, today as the as-of date, rank by 0 and
            ' 50 records.
            Dim report As New NortaNix.ReportDefaults(FormKey)
            report.SetMonthParameter(SU.RwParameterTypes.MonthYear, Date.Today)
            report.SetPreviousMonths()
            report.SetValues(SU.RwParameterTypes.AsOfDate, Date.Today)
            report.SetValues(SU.RwParameterTypes.RankBy, 0)
            report.SetValues(SU.RwParameterTypes.NumberOfRecords, 50)
            report.SetValues(SU.RwParameterTypes.CalendarYear, System.DateTime.Today.Year)


            Dim frmRun As New frmRwRunReport

            frmRun.ReportDefaults = report
            frmRun.FormPermission = SU.LookUpValues.PermissionTypes.Report_Run
            frmRun.ParentKey = _Report.ReportKey
            frmRun.Report = _Report
            frmRun.ViewGroupDetails = _ViewGroupDetails
            frmRun.Formulas = _Formulas
            frmRun.Variables = _Variables
            frmRun.SystemFields = _SystemFields
            frmRun.ShowDialog(Me)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            CursorState(False)
        End Try

    End Sub

    ''' <summary>
    '''     <para>
    '''         Displays the report settings. Returns 'true' if the settings were changed.
    '''     </para>
    ''' </summary>
    Private Function MenuFile_ReportSettings(Optional ByVal iViewGroupKey As Integer = -1) As Boolean

        Try
            ' This is cleared while the dialog and DisplayToDesigner change the layout. The
            ' Finally sets it back on every path, including the early Returns.
            _AllowDesignerLayoutChangedEvent = False

            Dim frmSettings As New frmRwSettings
            frmSettings.FormPermission = SU.LookUpValues.PermissionTypes.Report_Designer

            ' No report is loaded, so the settings screen opens for the view group passed in,
            ' which defaults to -1.
            If _Report Is Nothing Then
                frmSettings.ViewGroupKey = iViewGroupKey
                frmSettings.ReadOnlyRights = False
            Else
                ' The report must be saved before its settings can be changed.
                If ardMain.IsDirty Then
                    If MessageBox.Show("Must save report first. Save it now?", "Save Report?", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Return False

                    If Not MenuFile_ReportSave() Then Return False
                End If

                _Report.ActiveReport = DesignerReportClone()
                frmSettings.Report = _Report
                ' Standard reports are read-only unless GodMode or the F5 override is on. The same
                ' rule is applied to every maintenance dialog.
                frmSettings.ReadOnlyRights = _Report.StandardReport And Not (SystemSettings.GodMode Or _F5Key)
            End If

            frmSettings.ShowDialog()

            ' _Report is replaced only when the settings screen reports a change. Otherwise
            ' nothing is redisplayed.
            If frmSettings.PropertiesChanged Then
                _Report = frmSettings.Report
            Else
                Return False
            End If

            DisplayToDesigner(_Report.ActiveReport, True)
            ' IsDirty is cleared after the display, so the freshly loaded layout counts as saved.
            ardMain.IsDirty = False
            UpdateFormCaption()
            Return True

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            _AllowDesignerLayoutChangedEvent = True
        End Try

    End Function

#End Region ' Menu => File

    ''' <summary>
    '''     <para>
    '''         Save an existing report or an existing report and settings. Returns 'true' if the report was saved,
    '''         or 'false' if an error was encountered.
    '''     </para>
    ''' </summary>
    Private Function MenuFile_ReportSave() As Boolean

        ' Exit Function returns False and shows no message when the user may not save.
        If ReadOnlyRights AndAlso Not SystemSettings.GodMode AndAlso Not _F5Key Then Exit Function

        ' No errors were detected. Save the report.
        _Report.ActiveReport = ardMain.Report

        ' A nonzero ErrorNumber means the save failed. IsDirty stays set, so the changes are still
        ' treated as unsaved.
        Dim results As NortaNix.UpdateResults = _Report.DB_Update
        If results.ErrorNumber <> 0 Then
            ' An error occured while saving the report.
            MessageBox.Show("Report """ & _Report.ReportName & """ not saved." & Environment.NewLine & _
                Environment.NewLine & results.ResultMessage, "Error: Report Not Saved", MessageBoxButtons.OK, _
                MessageBoxIcon.Information)
            Return False
        End If

        ardMain.IsDirty = False
        StatusMessage("Record saved.")
        _SkipStatusMessage = True
        Return True

    End Function

    ''' <summary>
    '''     <para>
    '''         Save the report & settings as a new name. Returns 'true' if the report was saved, or 'false' if an
    '''         error was encountered or the report wasn't saved.
    '''     </para>
    ''' </summary>
    Private Function MenuFile_ReportSaveAs() As Boolean

        ' InputBox returns an empty string on Cancel, so Cancel and a blank name both end here and
        ' return False.
        Dim newReportName As String = InputBox("Enter the name of the new report.", "New Report Name", _
            _Report.ReportName)
        newReportName = newReportName.Trim()
        If newReportName = "" Then Exit Function
        ' The prefix check ignores case. For example, "Orders" becomes "POF-Orders", while
        ' "pof-Orders" is kept as typed.
        If _PurchaseOrderFormat AndAlso Not newReportName.ToUpper.StartsWith("POF-") Then newReportName = "POF-" & _
            newReportName

        ' Update the report's name.
        UpdateSpecialReportNameFields(ardMain.Report, newReportName)

        ' No errors were detected. Save the report.
        _Report.ActiveReport = ardMain.Report
        Dim results As NortaNix.UpdateResults = _Report.DB_InsertAs(newReportName)
        If results.ErrorNumber = 0 Then
            ' Report saved: Display the report's new name.
            UpdateFormCaption()
            ardMain.IsDirty = False
            StatusMessage("Record saved.")
            _SkipStatusMessage = True

            ' Show the report is saved.
            MessageBox.Show("Report """ & newReportName & """ saved.", "Report Saved", MessageBoxButtons.OK, _
                MessageBoxIcon.Information)

            ' The saved copy is a new report, so read-only rights are lifted. The Save tool is
            ' shown and status panel 5 is hidden.
            If ReadOnlyRights Then
                ReadOnlyRights = False
                barMenu.Tools(ToolsFile.Save.ToString).SharedProps.Visible = True
                sbStatus.Panels(5).Visible = ReadOnlyRights
            End If

            Return True

        Else
            ' An error occured while saving the report; so, restore the old name.
            UpdateSpecialReportNameFields(ardMain.Report, _Report.ReportName)
            ' The function returns False here, and the report name fields have already been set
            ' back to _Report.ReportName.
            MessageBox.Show("Report """ & newReportName & """ not saved." & Environment.NewLine & Environment.NewLine & _
                results.ResultMessage, "Error: Report Not Saved", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Function

#Region " Menu => Report "

    Private Sub Menu_Report(ByVal strToolKey As String)

        Select Case strToolKey
            Case ToolsReport.AdjustHeaderFields.ToString
                ' Designer layout events are suppressed while the header fields are adjusted, with
                ' the whole report selected.
                _AllowDesignerLayoutChangedEvent = False
                ardMain.Selection.Select(ardMain.Report)
                AdjustHeaderFields(ardMain.Report)
                _AllowDesignerLayoutChangedEvent = True

            Case ToolsReport.FitToPage.ToString
                MenuReport_FitToPage()

            Case ToolsReport.MoveGroupUp.ToString
                MenuReport_GroupSetMove(True)

            Case ToolsReport.MoveGroupDown.ToString
                MenuReport_GroupSetMove(False)

            Case ToolsReport.RedoHeaders.ToString
                ' Redo Headers and Redo Footers are refused for Crosstab reports.
                If _Report.ReportType = SU.RWReportTypes.CrossTab Then
                    MessageBox.Show("Cannot run this command on a Crosstab Report.", "Invalid Command", _
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                MenuReport_RedoHeaders()

            Case ToolsReport.RedoFooters.ToString
                If _Report.ReportType = SU.RWReportTypes.CrossTab Then
                    MessageBox.Show("Cannot run this command on a Crosstab Report.", "Invalid Command", _
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                MenuReport_RedoFooters()

            Case ToolsReport.Cancel.ToString
                Try
                    ' Check if the report has changed and if yes see if the user wants to reload the report and lose
                    ' their changes.
                    If Not ardMain.IsDirty Then Exit Sub
                    Dim result As DialogResult = MessageBox.Show("Are you sure you want to reload the report and lose" & _
                        " your unsaved changes?", "Reload Report?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                    If result = DialogResult.No Then Exit Sub
                    ' This flag is True only while ShowDlg reloads the report, and the Finally
                    ' clears it. The designer stays hidden until the reload ends.
                    _ReloadReport = True
                    ardMain.Visible = False

                    ' Clear the screen. (This prevents the program from bombing when loading a report on top of a
                    ' report that already contains other objects.)
                    ardMain.NewReport()
                    Application.DoEvents()

                    ' Reload the report.
                    _ReportKey = _Report.ReportKey
                    ' The keys are taken from the current _Report before ShowDlg reloads it.
                    _ViewGroupKey = _Report.ViewGroupKey
                    ShowDlg(True)
                Catch ex As Exception
                    ' The exception is rethrown to the caller, and the Finally still restores
                    ' visibility and the flag.
                    Throw
                Finally
                    ardMain.Visible = True
                    _ReloadReport = False
                End Try

        End Select

    End Sub

#End Region ' Menu => Report

#Region " Menu => Maintenance "

    Private Sub Menu_Maintenance(ByVal strToolKey As String)

        Select Case strToolKey
            Case ToolsMaintenance.FilterRecords.ToString : MenuMaint_FilterRecords()
            Case ToolsMaintenance.Selections.ToString : MenuMaint_Selections()
            Case ToolsMaintenance.Formulas.ToString : MenuMaint_Formulas()
            Case ToolsMaintenance.Parameters.ToString : MenuMaint_Parameters()
            Case ToolsMaintenance.CategoriesScreens.ToString : MenuMaint_CategoriesScreens()
        End Select

    End Sub

    Private Sub MenuMaint_FilterRecords()
        Try
            ' MenuMaint_Save runs first because VB's Or evaluates both sides, so IsDirty is read
            ' after any save. Answering Yes opens the dialog. A clean report opens it too, since
            ' MenuMaint_Save then returns None. Answering No or Cancel on a dirty report leaves it
            ' dirty, so the dialog is not opened.
            If MenuMaint_Save(True) = DialogResult.Yes Or Not ardMain.IsDirty Then
                Dim holdXX As New frmRwMainSelection

                holdXX.ParentKey = _Report.ReportKey
                holdXX.ViewGroupDetailsClass = _ViewGroupDetails
                holdXX.VariablesClass = _Variables
                holdXX.SystemFieldsClass = _SystemFields
                holdXX.FormulasClass = _Formulas
                holdXX.FormPermission = SU.LookUpValues.PermissionTypes.Report_Designer
                holdXX.ReadOnlyRights = _Report.StandardReport And Not (SystemSettings.GodMode Or _F5Key)
                holdXX.ShowDialog(Me)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub MenuMaint_Selections()
        Try
            If MenuMaint_Save(True) = DialogResult.Yes Or Not ardMain.IsDirty Then
                Dim holdXX As New frmRwReportSelection

                holdXX.ParentKey = _Report.ReportKey
                holdXX.ViewGroupDetailsClass = _ViewGroupDetails
                holdXX.VariablesClass = _Variables
                holdXX.SystemFieldsClass = _SystemFields
                holdXX.FormulasClass = _Formulas
                holdXX.FormPermission = SU.LookUpValues.PermissionTypes.Report_Designer
                holdXX.ReadOnlyRights = _Report.StandardReport And Not (SystemSettings.GodMode Or _F5Key)
                holdXX.ShowDialog(Me)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub MenuMaint_Formulas()
        Try
            If MenuMaint_Save(True) = DialogResult.Yes Or Not ardMain.IsDirty Then
                Dim holdXX As New frmRwFormulaEditor
                holdXX.ParentKey = _Report.ReportKey
                holdXX.ViewGroupDetailsClass = _ViewGroupDetails
                holdXX.VariablesClass = _Variables
                holdXX.SystemFieldsClass = _SystemFields
                holdXX.FormulasClass = _Formulas
                holdXX.LoadFormulas = False
                holdXX.FormPermission = SU.LookUpValues.PermissionTypes.Report_Designer

                holdXX.ShowDialog(Me)

                ' The Formulas tab is shown only when the tree loads. _Formulas must be rebuilt
                ' from trFormulas.DataSet before that DataSet is released.
                tabQuery.Tabs("Formulas").Visible = trFormulas.TreeLoad(_Report.ViewGroupKey)
                _Formulas = New clsRwFormulas(_Report.ViewGroupKey, trFormulas.DataSet)
                trFormulas.DataSet = Nothing

                ' Field listings are reloaded after _Formulas is replaced, so they reflect the
                ' edited formulas.
                LoadFieldListings()
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub MenuMaint_CategoriesScreens()
        Try
            If MenuMaint_Save(True) = DialogResult.Yes Or Not ardMain.IsDirty Then
                Dim frmMenus As New frmRwMenusCategories
                frmMenus.ParentKey = _Report.ReportKey
                frmMenus.FormPermission = SU.LookUpValues.PermissionTypes.Report_Designer

                frmMenus.ShowDialog(Me)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub MenuMaint_Parameters()
        Try
            If MenuMaint_Save(True) = DialogResult.Yes Or Not ardMain.IsDirty Then
                Dim holdXX As New frmRwReportParameters

                holdXX.ParentKey = _Report.ReportKey
                holdXX.ViewGroupDetailsClass = _ViewGroupDetails
                holdXX.FormulasClass = _Formulas
                holdXX.FormPermission = SU.LookUpValues.PermissionTypes.Report_Designer
                holdXX.ReadOnlyRights = _Report.StandardReport And Not (SystemSettings.GodMode Or _F5Key)
                ' The parameters screen also gets the report type. Unlike the other dialogs, it
                ' gets no variables or system fields.
                holdXX.ReportType = _Report.ReportType
                holdXX.ShowDialog(Me)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region ' Menu => Maintenance

    Friend Overridable Function MenuMaint_Save(ByVal bolAsk As Boolean) As DialogResult
        Try
            ' A read-only user without GodMode or the F5 override gets Yes without any save, so
            ' the maintenance dialogs still open for viewing.
            If ReadOnlyRights And Not (SystemSettings.GodMode Or _F5Key) Then
                Return DialogResult.Yes
            End If

            ' The integer codes returned by MenuSaveChangesQuestion are DialogResult values: 0 is
            ' None, 2 is Cancel, 6 is Yes and 7 is No.
            Dim saveChanges As DialogResult = CType(MenuSaveChangesQuestion(bolAsk, "Report Changed", "", _
                ardMain.IsDirty), DialogResult)

            ' Check if the current screen was canceled or if changes were not saved and the user wants to stay on the
            ' screen. Or check if the current screen saved correctly.
            If saveChanges <> DialogResult.Yes Then Return saveChanges

            ' A ReportKey of -1 means the report has never been stored, so it must go through Save
            ' As to get a name and a key.
            If _Report.ReportKey <> -1 Then
                If Not MenuFile_ReportSave() Then
                    Return DialogResult.Cancel
                End If
            Else
                If Not MenuFile_ReportSaveAs() Then
                    Return DialogResult.Cancel
                End If
            End If

            Return DialogResult.Yes

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            Return DialogResult.Cancel
        End Try
    End Function

    Friend Overloads Function MenuSaveChangesQuestion(ByVal bolAsk As Boolean, ByVal strHeading As String, ByVal strQuestion As String, _
      ByVal DataChanged As Boolean) As Integer
        ' bolAsk: true if the question should be asked, false if just save without asking.
        ' strHeading: The heading to put in the messagebox
        ' strQuestion: The question to display. Leave blank for the standard one.
        Try
            ' If this is read only then there's nothing to save.
            If ReadOnlyRights And Not (SystemSettings.GodMode Or _F5Key) Then
                ' The message is shown only when the caller asked to save without a prompt.
                If bolAsk = False Then
                    MessageBox.Show("You don't have rights to save changes.", "Changes not saved", MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
                End If

                ' 7 is DialogResult.No. IsDirty is left set, so the user is asked again later.
                Return 7 ' For "no action", ardmain.isdirty is not set to false so it'll ask later
            End If

            ' If the data didn't change return that data isn't saved
            If DataChanged = False Then Return 0

            ' Ask the question. If a custom question is not used display the regular one
            If strQuestion <> "" And bolAsk Then
                Return MessageBox.Show(strQuestion, strHeading, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            ElseIf bolAsk And DataChanged Then
                Return MessageBox.Show("Save changes before continuing?", strHeading, MessageBoxButtons.YesNoCancel, _
                    MessageBoxIcon.Question)
            Else
                ' 6 is DialogResult.Yes. This is reached when bolAsk is False and the data
                ' changed, which means save without asking.
                Return 6
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            ' 2 is DialogResult.Cancel, so a failure here stops the caller from going on.
            Return 2
        End Try
    End Function

#Region " Menu => Edit "

    Private Sub Menu_Edit(ByVal strToolKey As String)

        Select Case strToolKey
            Case ToolsEdit.Cut.ToString : ExecuteAction(DesignerAction.EditCut)
            Case ToolsEdit.Copy.ToString : ExecuteAction(DesignerAction.EditCopy)
            Case ToolsEdit.Paste.ToString : MenuEdit_Paste()
            Case ToolsEdit.Delete.ToString : MenuEdit_Delete()
        End Select

    End Sub

    Private Sub MenuEdit_Paste()
        ' This is True only while the paste runs. Crosstab placement runs only when the paste
        ' action succeeds.
        _controlPasted = True

        ' Add a new control to the report.
        If ExecuteAction(DesignerAction.EditPaste) Then
            Crosstab_NewControlPlaced(Nothing)
        End If

        _controlPasted = False
    End Sub

    Private Sub MenuEdit_Delete()
        ' Don't allow report sections to be deleted via the keyboard. (Only via the Report "Delete Sections" menu.)
        If ActiveControl() Is arPropertyGrid Then Exit Sub

        ' Do nothing if there are no report controls selected.
        If ardMain.Selection.Count = 0 Then
            ' This check must come before Selection(0) is read.
            MessageBox.Show("There is no item(s) selected.", "Select Item(s)", MessageBoxButtons.OK, _
                MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Don't delete the report.
        If TypeOf ardMain.Selection(0) Is DataDynamics.ActiveReports.ActiveReport Then
            ' Only the first selected item is tested for being the report or the Detail section.
            MessageBox.Show("There is no item(s) selected.", "Select Item(s)", MessageBoxButtons.OK, _
                MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Don't allow the Details section to be deleted.
        If TypeOf ardMain.Selection(0) Is Detail Then
            MessageBox.Show("Cannot delete a report's Detail section." + Environment.NewLine + Environment.NewLine + _
                "But you can set its Height to 0 and/or set its Visible property to false.", "Cannot Delete", _
                MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If Not SectionSelected(False, CType(-1, SectionType)) Then
            ' A report control, other than a section was selected.

            If _Report.ReportType = SU.RWReportTypes.CrossTab Then
                ' Don't allow field designations to be deleted from the detail section.
                Dim objControl As ARControl = CType(ardMain.Selection(0), ARControl)
                ' On a Crosstab report, the first selected control's parent section decides
                ' whether deletion is blocked.
                Dim objSection As Section = CType(objControl.Parent, Section)
                If objSection.Type = SectionType.Detail Then
                    MessageBox.Show("Cannot delete fields from the detail section in a Crosstab Report.", _
                        "Cannot Delete Fields", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

            ' Ask if the user really wants to delete a control.
            Dim ansQuestion As DialogResult = MessageBox.Show("Delete the selected object(s)?", "Confirm Delete", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If ansQuestion = DialogResult.No Then Exit Sub

        Else
            ' A report section was selected. Only allow GroupHeader/Footer sections to be deleted.

            If SectionSelected(False, SectionType.GroupFooter) Then
                ' A group is deleted from its GroupHeader, which removes the matching GroupFooter
                ' with it.
                MessageBox.Show("To delete a Group, you must first select its GroupHeader.", "Select GroupHeader", _
                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Ask if the user really wants to delete a GroupHeader and its GroupFooter.
            Dim ansQuestion As DialogResult = MessageBox.Show("Delete both the Header and its matching Footer?", _
                "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If ansQuestion = DialogResult.No Then ' Decided not to delete the Header/Footer.
                Exit Sub
            End If
        End If

        ' This is reached only after every check passed and the user confirmed.
        ExecuteAction(DesignerAction.EditDelete)
    End Sub

#End Region ' Menu => Edit

#Region " Menu => View "

    Private Sub Menu_View(ByVal strToolKey As String)
        Select Case strToolKey
            Case ToolsView.ContentsList.ToString, ToolsView.FieldsList.ToString, _
                    ToolsView.PropertiesList.ToString
                MenuViewLayoutControlPanes()

            Case ToolsView.PropertiesListHelp.ToString
                ' The property help pane and the designer grid follow the checked state of their
                ' toggle tools.
                arPropertyGrid.HelpVisible = _btViewPropertiesListHelp.Checked

            Case ToolsView.Grid.ToString
                ardMain.DrawGrid = _btViewGrid.Checked

            Case ToolsView.FieldNames.ToString
                MenuViewAdjustFieldNames()

            Case ToolsView.DisplayParentReports.ToString
                MenuDisplayParentReports()
        End Select
    End Sub

    Private Sub MenuDisplayParentReports()
        Dim objDv As DataView

        ' Parent reports are looked up by the current report's key and shown in a search list.
        Dim drReports As DataSet = _BusLayer.GetDataSet(SU.Procedures.Process.GeParentReports.ToString(), _
            New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@" + SU.Fields.ReportKey.ToString, _Report.ReportKey)})

        ' No need to narrow down the selection list since all codes on it have been validated.
        Dim selectScreen As New Search
        objDv = drReports.Tables(0).DefaultView

        Dim Selection As SearchSelection = selectScreen.SearchShow("", "Parent Reports", objDv, False, False, False, _
            SU.Fields.None, "", Nothing, Nothing, Nothing, Nothing, Nothing, "", "", "")
    End Sub

#End Region ' Menu => View

End Class
