' Drives the report wizard form's saving, running, exporting and tab handling. Double-clicking a
' leaf in the field tree parses the node text for a name and a length and adds a field or a group
' to grdWizardReport. The grid's active row is kept in rowMainReportGridActiveRow, which the move
' tools and tree double-clicks both use. DataSave removes empty groups, writes orientation and
' fonts into the edit data, saves through the business layer, then clears the change flags.
' Execute and Export save first, then need a saved report key, and ChecksAddNewAdditional resets
' this state for a new report. Option Compare Text makes the = and > string comparisons here
' case-insensitive.
Option Compare Text

Imports JalnoRen.Business
Imports JalnoRen.SasControls
Imports Infragistics.Win.UltraWinGrid
Imports NortaNix
Imports NortaNix.SU
Imports EVDEREL

Partial Public Class frmSuWizardBaseForm
    Inherits JalnoRen.GUI.frmSuWizardBaseFunction

    ''' <summary>
    ''' Loads the four margin controls from one ReportMargins row; orientation is passed only as the
    ''' row's PageOrientation value, with an empty first argument.
    ''' </summary>
    Friend Sub SetMargins(ByVal dr As DataRow)
        txtMarginBottom.NewData(dr)
        txtMarginLeft.NewData(dr)
        txtMarginRight.NewData(dr)
        txtMarginTop.NewData(dr)
        txtOrientation.NewData("", dr(Fields.PageOrientation.ToString))
    End Sub

    ''' <summary>
    ''' Takes the text before the first "(", trimmed, and passes it to FriendlyName, so "Amount
    ''' (Number: 12)" becomes FriendlyName("Amount"). Empty text, text with no non-empty piece such
    ''' as "(", or any exception returns the text unchanged.
    ''' </summary>
    Protected Overridable Function NodeFieldName(ByVal NodeText As String) As String
        Try
            If NodeText = "" Then Return NodeText
            Dim strName() As String = NodeText.Split(New String() {"("}, StringSplitOptions.RemoveEmptyEntries)
            If strName.GetUpperBound(0) < 0 Then
                Return NodeText
            End If
            Return FriendlyName(strName(0).Trim)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
            Return NodeText
        End Try
    End Function

    ''' <summary>
    ''' Splits on ":" and ")" with empty pieces dropped and reads the second piece as the length, so
    ''' "Name (Text: 50)" gives "Name (Text" and " 50", hence 50. The result is capped at
    ''' mintMaxTextLength, so with a cap of 40 it returns 40. Fewer than two pieces, or an
    ''' exception, gives 0.
    ''' </summary>
    Protected Function NodeFieldLength(ByVal NodeText As String) As Integer
        Dim intLength As Integer = 0
        Try
            ' Under Option Compare Text this is true for any non-empty string; Nothing compares
            ' equal to "" and is skipped.
            If NodeText > "" Then
                Dim strName() As String = NodeText.Split(New String() {":", ")"}, StringSplitOptions.RemoveEmptyEntries)
                If strName.GetUpperBound(0) >= 1 Then
                    intLength = IntegerValue(strName(1))
                    If intLength > mintMaxTextLength Then intLength = mintMaxTextLength
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
        Return intLength
    End Function

    ''' <summary>
    ''' Returns Yes after a successful save, Cancel when the business layer reports an error, and No
    ''' for any other update option. If SaveEvents refuses or an exception is caught, the function
    ''' keeps its default value, DialogResult.None.
    ''' </summary>
    Protected Overrides Function DataSave(ByVal Clear As Boolean) As DialogResult
        Try
            'Deletes any groups which have no field objects.
            ResetGroups(dcMainFields.EditDataSet)

            Dim soResult As SasControls.UpdateOptions = dcMainDataControl.GetUpdateOption()
            Select Case soResult
                ' Update, Save and Reset all take the same save path; only Save also clears the
                ' report key below.
                Case SasControls.UpdateOptions.Update, SasControls.UpdateOptions.Save, SasControls.UpdateOptions.Reset
                    If dcMainDataControl.SaveEvents(soResult) = False Then Exit Function
                    ' The orientation control's key is copied into the edit row here, because the
                    ' save reads the row, not the control.
                    dcMainDataControl.EditDataRow.Item(SU.Fields.PageOrientation.ToString) = CType(txtOrientation.PrimaryKeyValue, DataDynamics.ActiveReports.Document.PageOrientation)

                    ' For Save, mintReportKey is zeroed before it is passed to ReportWizardSave;
                    ' Update and Reset pass the current key.
                    If soResult = SasControls.UpdateOptions.Save Then
                        mintReportKey = 0
                    End If

                    ' Hands the header and detail font controls to the business layer with the
                    ' edit data set before it is saved.
                    SetDefaultFonts(dcMainDataControl.EditDataSet)

                    Dim srResults As NortaNix.UpdateResults = CType(BusLayer, SasBusiness).ReportWizardSave(dcMainDataControl, _
                            dcMainFields, mintViewGroupKey, mintReportKey, mintTextDataType)
                    ' A nonzero ErrorNumber shows the error message and returns Cancel. The steps
                    ' below, and the Yes result, follow only a successful save.
                    If srResults.ErrorNumber = 0 Then
                        SaveDone(srResults.ErrorNumber, "Report saved.", srResults.ResultMessage)
                    Else
                        SaveDone(srResults.ErrorNumber, "Error saving report.", srResults.ResultMessage)
                        DataSave = DialogResult.Cancel
                        Exit Function
                    End If

                    ' A row with no ReportKey yet gets whatever mintReportKey holds after the save
                    ' call. The row's changes are then accepted, so the assigned key is not left
                    ' as a pending edit.
                    If dcMainDataControl.EditDataRow(SU.Fields.ReportKey.ToString) Is DBNull.Value Then
                        dcMainDataControl.DataIsNew = False
                        dcMainDataControl.EditDataRow(SU.Fields.ReportKey.ToString) = mintReportKey
                        dcMainDataControl.EditDataRow.AcceptChanges()
                    End If
                    ' Clears both change markers and accepts both data sets, so no pending changes
                    ' remain after a successful save.
                    dcMainDataControl.DataIsChanged = False
                    SearchDataRow = dcMainDataControl.EditDataRow
                    dcMainDataControl.EditDataSet.AcceptChanges()
                    dcMainFields.EditDataSet.AcceptChanges()
                    DataSave = DialogResult.Yes
                Case Else
                    DataSave = DialogResult.No
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Function

    Protected Overrides Sub AfterEdit(ByVal e As SasControls.DataEventArgs)
        ' Only a warning: editing goes on whether or not the UpdateFromReportWriter flag is set.
        If EVDERELMisc.BooleanValue(e.SelectedDataRow, Fields.UpdateFromReportWriter.ToString) Then
            MessageBox.Show("This report has been modified in Report Writer. If you re-save this report, " & _
            "you may lose those changes.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Runs the report in a separate, non-modal window, only once there is at least one ReportField
    ''' row and a saved key.
    ''' </summary>
    Protected Overrides Sub Execute()
        'Make sure we have some data.
        If dcMainFields.EditDataSet.Tables(Tables.ReportField.ToString).Rows.Count = 0 Then
            MessageBox.Show("The report is incomplete. Unable to generate.", _
                SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Yes and None both count as ready to run; No, Cancel and any other result do nothing.
        Select Case MaintSave()
            Case Windows.Forms.DialogResult.Yes, Windows.Forms.DialogResult.None
                ' A key of 0 or less means there is no saved report to run, so only a status
                ' message is shown.
                If mintReportKey > 0 Then
                    ' Default parameters are built for this form's key, with the last-of-month
                    ' parameter set from today's date.
                    Dim rdParameters As New NortaNix.ReportDefaults(FormKey)
                    rdParameters.SetMonthParameter(RwParameterTypes.LastOfMonthParameter, _
                        Date.Today)
                    Dim frmNew As New frmRwRunReport
                    frmNew.FormPermission = FormPermission
                    frmNew.ParentKey = mintReportKey
                    frmNew.ReportDefaults = rdParameters
                    'Setting this property to true allows the form to do some additional error checking.
                    frmNew.TestForErrors = True
                    frmNew.Show()
                Else
                    StatusMessage("Nothing to execute.", True)
                End If
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Handles the form's own toolbar tools. Filtering goes to the RecordSelection hook. Export
    ''' first saves, stopping only on Cancel, then needs a positive primary key before it asks for a
    ''' file name.
    ''' </summary>
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case Tools.FilterRecords.ToString
                RecordSelection()
            Case Tools.Export.ToString
                If MaintSave(True, False, False) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                If dcMainDataControl.PrimaryKey <= 0 Then
                    MessageBox.Show("You must select a report to export.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If dlgExport.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ExportReport(dlgExport.FileName)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Empty hook for derived forms that support record filtering.
    ''' </summary>
    Protected Overridable Sub RecordSelection()
    End Sub

    ''' <summary>
    ''' The move tools act only on the field selection and sorting tabs, and work from the grid row
    ''' last stored as active.
    ''' </summary>
    Protected Overrides Sub ToolClickMove(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case tcWizard.ActiveTab.Key
            Case tpFieldSelection.Tab.Key, tpSortingAndGrouping.Tab.Key
                ToolClickMoveProcess(e.Tool.Key, grdWizardReport, dcMainFields.EditDataSet, rowMainReportGridActiveRow)
        End Select
    End Sub

    Private Sub grdWizardReport_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdWizardReport.AfterRowActivate
        ' Stores the active row before calling the hook, so overrides and later tree or move
        ' actions see the new row.
        rowMainReportGridActiveRow = grdWizardReport.ActiveRow
        WizardReportRowActivate()
    End Sub

    Protected Overridable Sub WizardReportRowActivate()
    End Sub

    ''' <summary>
    ''' Handles the grid's delete button with its own Yes/No prompt, which is why Delete(False)
    ''' skips the grid's own confirmation.
    ''' </summary>
    Private Sub grdWizardReport_ButtonClicked(ByVal sender As Object, ByVal e As SasControls.GridEventArgs) Handles grdWizardReport.ButtonClicked
        Try
            Select Case e.Operation
                Case SasControls.ButtonPressed.DeleteRow
                    StatusMessage()
                    'We do not allow the user to delete these records because the cross tab field
                    'displays the years and values which have been selected on the general tab.
                    If mbolCrossTab AndAlso e.Row.HasParent AndAlso e.Row.ParentRow.Cells(Fields.SectionName.ToString).Text = _
                            DataDynamics.ActiveReports.SectionType.Detail.ToString Then
                        MessageBox.Show("This field cannot be deleted. You may edit your selection on the General tab.", SystemSettings.ApplicationTitle)
                        Exit Sub
                    End If
                    If MessageBox.Show("Delete this row?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, _
                                       MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        e.Row.Delete(False)
                        dcMainFields.DataIsChanged = True
                        ' Deleting a field makes its section row active. Deleting a top-level row
                        ' re-runs ResetGroups and resizes the columns.
                        If e.Row.HasParent Then
                            grdWizardReport.ActiveRow = e.Row.ParentRow
                        Else
                            ResetGroups(dcMainFields.EditDataSet)
                            grdWizardReport.ColumnsAutoResize()
                        End If
                    End If
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Private Sub grdWizardReport_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdWizardReport.LostFocus
    End Sub

    Private Sub tcWizard_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tcWizard.KeyDown
        ' Every key press with Ctrl or Alt on the tab control is marked handled, so the control
        ' does not act on it.
        If e.Control Or e.Alt Then e.Handled = True

    End Sub

    Private Sub tcWizard_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles tcWizard.SelectedTabChanged
        TabChanged(e)
    End Sub
    ''' <summary>
    ''' Overridable step after a tab change; by default it only applies WizardTabSettings.
    ''' </summary>
    Protected Overridable Sub TabChanged(ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs)
        WizardTabSettings()
    End Sub

    ''' <summary>
    ''' Shows or hides the report grid, the move toolbar and the print-grid tool for the new tab. It
    ''' also arranges the grid rows for the tab.
    ''' </summary>
    Protected Overridable Sub WizardTabSettings()
        Try
            ' If focus sits on the tab control or a tab page, a Tab key is sent to move focus
            ' onward into the page.
            If TypeOf ActiveControl() Is Infragistics.Win.UltraWinTabControl.UltraTabControl Then
                SendKeys.Send(vbTab)
            ElseIf TypeOf ActiveControl() Is Infragistics.Win.UltraWinTabControl.UltraTabPageControl Then
                SendKeys.Send(vbTab)
            End If
            Select Case tcWizard.ActiveTab.Key
                Case tpFieldSelection.Tab.Key
                    splMainReport.Visible = True
                    barMenu.Toolbars(ToolBars.mnuMove.ToString).Visible = True
                    barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
                    Dim rowCurrent As UltraGridRow
                    ' All rows are deselected. The top-level Detail section is expanded, activated
                    ' and selected, and other top-level sections follow WizardRowExpanded. If
                    ' several rows are named Detail, the last one stays active.
                    For Each rowCurrent In grdWizardReport.Rows
                        rowCurrent.Selected = False
                        If rowCurrent.HasParent = False Then
                            If rowCurrent.Cells(Fields.SectionName.ToString).Text = DataDynamics.ActiveReports.SectionType.Detail.ToString Then
                                rowCurrent.Expanded = True
                                rowCurrent.Activate()
                                rowCurrent.Selected = True
                            Else
                                rowCurrent.Expanded = WizardRowExpanded(rowCurrent)
                            End If
                        End If
                    Next
                    grdWizardReport.ActiveRowScrollRegion.Scroll(RowScrollAction.Top)
                Case tpSortingAndGrouping.Tab.Key
                    splMainReport.Visible = True
                    barMenu.Toolbars(ToolBars.mnuMove.ToString).Visible = True
                    barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
                    ' The sorting tab starts with every section collapsed.
                    grdWizardReport.Rows.CollapseAll(False)
                Case tpGeneral.Tab.Key
                    splMainReport.Visible = False
                    barMenu.Toolbars(ToolBars.mnuMove.ToString).Visible = False
                    Select Case WizardType
                        ' On the General tab, CheckList, AchList and CoverSheet wizards hide the
                        ' print-grid tool; other wizard types show it.
                        Case SU.LookUpValues.WizardTypes.CheckList, SU.LookUpValues.WizardTypes.AchList, SU.LookUpValues.WizardTypes.CoverSheet
                            barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = False
                        Case Else
                            barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
                    End Select
                Case Else
                    splMainReport.Visible = False
                    barMenu.Toolbars(ToolBars.mnuMove.ToString).Visible = False
                    barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = False
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Default keeps non-Detail sections collapsed on the field selection tab; derived forms may
    ''' override it per row.
    ''' </summary>
    Protected Overridable Function WizardRowExpanded(ByVal row As UltraGridRow) As Boolean
        Return False
    End Function

    Private Sub tcWizard_SelectedTabChanging(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs) Handles tcWizard.SelectedTabChanging
        SelectedTabChanging(sender, e)
    End Sub

    ''' <summary>
    ''' Only leaf nodes add anything, and the grid's current active row is captured first as the
    ''' target.
    ''' </summary>
    Protected Sub TreeNodeDoubleClicked(ByVal Sender As Object, ByVal e As SasControls.TreeEventArgs)
        Try
            rowMainReportGridActiveRow = grdWizardReport.ActiveRow
            If e.Node Is Nothing Then Exit Sub
            If e.Node.HasNodes Then Exit Sub
            Select Case tcWizard.ActiveTab.Key
                Case tpFieldSelection.Tab.Key
                    Dim blnInDetail As Boolean = rowMainReportGridActiveRow.Cells(Fields.SectionName.ToString).Text = DataDynamics.ActiveReports.SectionType.Detail.ToString
                    Dim blnSum As Boolean = False
                    ' Contains is ordinal and case-sensitive, unlike the = comparisons here. A key
                    ' "TotalAmount" in Detail gets a Sum, while "totalamount" or any non-Detail
                    ' row does not.
                    If blnInDetail And e.Node.Key.Contains("Amount") Then blnSum = True
                    AddField(grdWizardReport, dcMainFields.EditDataSet, rowMainReportGridActiveRow, e.Node.Key, NodeFieldName(e.Node.Text), NodeFieldLength(e.Node.Text), True, Not blnInDetail, blnSum, SU.LookUpValues.SummaryFunctions.Sum)

                    grdWizardReport.ColumnsAutoResize(PerformAutoSizeType.VisibleRows, 1)

                Case tpSortingAndGrouping.Tab.Key
                    'Add a corresponding group.
                    rowMainReportGridActiveRow = AddGroup(grdWizardReport, dcMainFields.EditDataSet, e.Node.Key, SU.LookUpValues.SectionPropertys.None, SU.LookUpValues.SectionPropertys.None)
                    If rowMainReportGridActiveRow IsNot Nothing Then
                        AddField(grdWizardReport, dcMainFields.EditDataSet, rowMainReportGridActiveRow, e.Node.Key, NodeFieldName(e.Node.Text), NodeFieldLength(e.Node.Text), False, True, False, SU.LookUpValues.SummaryFunctions.Sum)
                        grdWizardReport.ColumnsAutoResize()
                    End If
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the header and detail font controls from the first GroupHeader and the first Detail
    ''' ReportSection rows. The colour is read as an integer ARGB value. If no GroupHeader row
    ''' exists, Item(0) throws, and the detail font is not loaded either.
    ''' </summary>
    Protected Sub GetDefaultFonts(ByVal EditDataSet As DataSet)
        Try
            Dim dvFontSearch As New DataView
            dvFontSearch.Table = EditDataSet.Tables(Tables.ReportSection.ToString)
            dvFontSearch.RowFilter = Fields.SectionName.ToString & " = '" & DataDynamics.ActiveReports.SectionType.GroupHeader.ToString & "'"
            Dim drTemp As DataRow = dvFontSearch.Item(0).Row
            Dim ftFont As Font = EVDERELMisc.FontCreate(EVDERELMisc.BooleanValue(drTemp, Fields.Bold.ToString), _
                EVDERELMisc.BooleanValue(drTemp, Fields.Italic.ToString), _
                EVDERELMisc.BooleanValue(drTemp, Fields.Underline.ToString), _
                EVDERELMisc.BooleanValue(drTemp, Fields.Strikethrough.ToString), _
                EVDERELStrings.StringValue(drTemp, Fields.FontName.ToString), _
                EVDERELNumbers.SingleValue(drTemp, Fields.FontSize.ToString))
            txtHeaderFont.TextBoxFontSet(ftFont, Color.FromArgb(CInt(drTemp.Item(Fields.FontColor.ToString))))
            txtHeaderFont.ChangeData(drTemp.Item(Fields.FontName.ToString), ValidationCodes.ForceChange)
            dvFontSearch.RowFilter = Fields.SectionName.ToString & " = '" & DataDynamics.ActiveReports.SectionType.Detail.ToString & "'"
            drTemp = dvFontSearch.Item(0).Row
            ftFont = EVDERELMisc.FontCreate(EVDERELMisc.BooleanValue(drTemp, Fields.Bold.ToString), _
                EVDERELMisc.BooleanValue(drTemp, Fields.Italic.ToString), _
                EVDERELMisc.BooleanValue(drTemp, Fields.Underline.ToString), _
                EVDERELMisc.BooleanValue(drTemp, Fields.Strikethrough.ToString), _
                EVDERELStrings.StringValue(drTemp, Fields.FontName.ToString), _
                EVDERELNumbers.SingleValue(drTemp, Fields.FontSize.ToString))
            txtDetailFont.TextBoxFontSet(ftFont, Color.FromArgb(CInt(drTemp.Item(Fields.FontColor.ToString))))
            txtDetailFont.ChangeData(drTemp.Item(Fields.FontName.ToString), ValidationCodes.ForceChange)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Protected Sub SetDefaultFonts(ByRef EditDataSet As DataSet)
        ' Uses the literal section name "GroupHeader" with the form's header and detail font
        ' controls.
        SetDefaultFonts(EditDataSet, "GroupHeader", txtHeaderFont, txtDetailFont)
    End Sub
    ''' <summary>
    ''' All the work is delegated to BusLayer.SetDefaultFonts; exceptions are logged, not passed on.
    ''' </summary>
    Protected Sub SetDefaultFonts(ByRef EditDataSet As DataSet, ByVal HeaderSectionName As String, ByVal HeaderFontControl As SasControls.SuControlParent, ByVal DetailFontControl As SasControls.SuControlParent)
        Try
            BusLayer.SetDefaultFonts(EditDataSet, HeaderSectionName, HeaderFontControl, DetailFontControl)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' For every top-level grid row whose SectionName matches, this shows or hides the delete
    ''' button on each row of its first child band. Hidden buttons get image -1 and are disabled. It
    ''' returns the SectionKey of the last match, or 0 when none match.
    ''' </summary>
    Protected Function SectionDeleteButton(ByVal ShowImage As Boolean, ByVal SectionName As String) As Integer
        Dim intSectionKey As Integer = 0
        Try
            Dim rowGroup As UltraGridRow
            For Each rowGroup In grdWizardReport.Rows
                If rowGroup.Cells(Fields.SectionName.ToString).Text = SectionName Then
                    intSectionKey = IntegerValue(rowGroup.Cells(Fields.SectionKey.ToString).Value)
                    Dim rowField As UltraGridRow
                    For Each rowField In rowGroup.ChildBands(0).Rows
                        Dim cellDelete As UltraGridCell = rowField.Cells(SasControls.SuGrid.SpecialColumnKeys.DeleteOption.ToString)
                        If ShowImage Then
                            cellDelete.ButtonAppearance.Image = grdWizardReport.ImageDeleteIndex
                            cellDelete.Activation = Activation.AllowEdit
                        Else
                            cellDelete.ButtonAppearance.Image = -1
                            cellDelete.Activation = Activation.Disabled
                        End If
                        cellDelete = Nothing
                    Next
                End If
            Next
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
        Return intSectionKey
    End Function

    ''' <summary>
    ''' Shared by both signature path controls. Tag records which control opened the dialog, and the
    ''' dialog starts at that control's current text.
    ''' </summary>
    Private Sub SignatureImagePathSearch(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtSignatureImagePath2.SearchClick, txtSignatureImagePath1.SearchClick
        Try
            dlgSignature.Tag = Sender
            dlgSignature.FileName = CType(Sender, SasControls.SuControlParent).TextBoxText
            dlgSignature.ShowDialog()
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
            Exit Sub
        End Try
    End Sub

    Private Sub dlgSignature_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dlgSignature.FileOk
        Try
            ' Writes the chosen file back to whichever control set the Tag before ShowDialog.
            CType(dlgSignature.Tag, SasControls.SuControlParent).TextBoxText = dlgSignature.FileName
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub


    Protected Overrides Sub PrintGrid()
        ' Only the wizard report grid is printed.
        PrintGrid(New SasControls.SuGrid() {grdWizardReport})
    End Sub

    ''' <summary>
    ''' Prepares the form for a new report. It selects the first tab, loads margins from the first
    ''' ReportMargins row if there is one, and reads the maximum text length that NodeFieldLength
    ''' caps to. It then loads the default fonts.
    ''' </summary>
    Protected Sub ChecksAddNewAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            tcWizard.SelectedTab = tcWizard.Tabs(0)
            If e.EditDataSet.Tables(Tables.ReportMargins.ToString).Rows.Count > 0 Then
                SetMargins(e.EditDataSet.Tables(Tables.ReportMargins.ToString).Rows(0))
            End If
            mintMaxTextLength = IntegerValue(e.EditDataSet, Tables.ReportDefinition.ToString, Fields.MaxTextLength.ToString)
            GetDefaultFonts(e.EditDataSet)
            ' The change flag is cleared after the defaults are put into the controls. The field
            ' data is started anew, and the report key returns to 0, which Execute treats as
            ' nothing to run.
            dcMainDataControl.DataIsChanged = False
            dcMainFields.DataNew()
            mintReportKey = 0
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
            Exit Sub
        End Try
    End Sub

End Class
