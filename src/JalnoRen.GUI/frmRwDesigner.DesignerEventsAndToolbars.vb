' Reacts to the report designer's layout and selection events and keeps the toolbar tools' enabled
' state current. A ControlAdded layout change sets _controlAdded, and the following
' SelectionChanged passes the new control to DesignerControlAdded. That method first lets
' Crosstab_NewControlPlaced reject the placement, then handles the control by its type. The
' _controlAdded, _controlMoved and _controlSized flags carry state between events, and
' _AllowDesignerLayoutChangedEvent is turned off while code changes the layout itself.
' SetToolbarsAndMenus maps each tool key on three toolbars to a designer action, enables the tool
' through the designer, and then applies key-specific overrides.
Imports JalnoRen.Business
Imports NortaNix.SU
Imports EVDEREL.EVDERELStrings
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Design
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class frmRwDesigner
    Inherits SasBaseClasses.SasBaseForm
    Implements IMessageFilter

    Private Sub ardMain_LayoutChanged(ByVal sender As Object, ByVal e As LayoutChangedArgs) Handles ardMain.LayoutChanged
        ' Static, so the value survives between calls; it is set around the PrintWidth assignment
        ' below so that the LayoutChanged raised by that assignment exits at the recursion check.
        Static bProcessing As Boolean

        Try
            If bProcessing = True Then Exit Sub 'prevent recursion in this routine
            If _AllowDesignerLayoutChangedEvent = False Then Exit Sub

            ' When PrintWidth changes right after an add, move or size, the width is put back to
            ' _PrintWidth and the method exits before the flags are cleared. This keeps a pending
            ' add alive for the next SelectionChanged.
            Select Case e.Type
                Case LayoutChangeType.PrintWidth
                    'Set the Print Width (which automatically does a reload)
                    'so don't let it be modified here
                    If _controlAdded = True Or _controlMoved = True Or _controlSized = True Then
                        bProcessing = True
                        AssignPropertyValue(ardMain.Report, "PrintWidth", _PrintWidth)
                        bProcessing = False
                        Exit Sub
                    End If

            End Select

            ' Every other event clears the flags, so each flag only describes the layout change
            ' that came immediately before.
            _controlAdded = False
            _controlMoved = False
            _controlSized = False

            Select Case e.Type
                Case LayoutChangeType.PrintWidth
                    ' The event is disabled while the width is restored so the restore does not
                    ' re-enter this case. The message is skipped while _ReloadReport is set.
                    _AllowDesignerLayoutChangedEvent = False
                    AssignPropertyValue(ardMain.Report, "PrintWidth", _PrintWidth)
                    _AllowDesignerLayoutChangedEvent = True
                    If _ReloadReport = True Then Exit Sub
                    MessageBox.Show("To change the report's width, go under 'Report Settings' and change the necessary values.", "Report Width", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Case LayoutChangeType.Font
                    Exit Sub
                Case LayoutChangeType.ControlMoved
                    _controlMoved = True
                    arPropertyGrid.Refresh()
                Case LayoutChangeType.ControlSized
                    _controlSized = True
                    arPropertyGrid.Refresh()
                Case LayoutChangeType.ControlAdded
                    ' Pasted controls are not treated as new placements. Otherwise the toolbox is
                    ' reset to the pointer, and the _controlAdded flag set here is consumed by
                    ' ardMain_SelectionChanged.
                    If _controlPasted = True Then Exit Sub
                    If _controlAdded = True Then Exit Sub
                    _controlAdded = True
                    _ToolboxButtonClicked = True
                    ResetToolbox()
                    _btInsertPointer.Checked = True
                    _ToolboxButtonClicked = False
                Case LayoutChangeType.Name
                    Exit Sub
                Case LayoutChangeType.ReportLoaded
                    Exit Sub
                Case LayoutChangeType.ReportSaved
                    Exit Sub
                Case LayoutChangeType.SectionDeleted
                    ' GroupHeaderDeleted is called for any deleted section, whatever its type.
                    GroupHeaderDeleted()
            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub


    Private Sub ardMain_SelectionChanged() Handles ardMain.SelectionChanged
        Try
            ' Acts only when the preceding layout change was an unpasted ControlAdded; the new
            ' control is then the first selected item. The Finally block restores the cursor even
            ' if processing throws.
            If _controlAdded = True And _controlPasted = False Then
                DesignerControlAdded()
            End If
            SelectChangePropGridMenus()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' ctl defaults to the first selected item. bIgnoreAutoInserts overrides the default settings
    ''' for auto-inserted headings and subtotals. _controlAdded is cleared at entry and exit so a
    ''' later SelectionChanged does not process the same control again.
    ''' </summary>
    Private Sub DesignerControlAdded(Optional ByVal ctl As ARControl = Nothing, Optional ByVal bIgnoreAutoInserts As Boolean = False)
        Dim tx As TextBox
        Dim bAutoInsertHeading As Boolean
        Dim bAutoInsertSubtotals As Boolean

        _controlAdded = False
        ' If the crosstab rules removed the control, there is nothing left to process.
        If Crosstab_NewControlPlaced(ctl) = True Then Exit Sub

        If ctl Is Nothing Then
            ctl = CType(ardMain.Selection(0), ARControl)
        End If

        If TypeOf ctl Is TextBox Then
            tx = CType(ctl, TextBox)
            ' Only bound text boxes, those with a non-empty DataField, go through
            ' ProcessNewTextBox.
            If Length(tx.DataField) > 0 Then
                CursorState(True)
                If bIgnoreAutoInserts = True Then
                    bAutoInsertHeading = False
                    bAutoInsertSubtotals = False
                Else
                    bAutoInsertHeading = _DefaultSettings.AutoInsertHeading
                    bAutoInsertSubtotals = _DefaultSettings.AutoInsertSubtotals
                End If
                ProcessNewTextBox(tx, ardMain.Report, _Report.ReportName, _ViewGroupDetails, _Formulas, _Variables, _SystemFields, _SectionFonts, _btViewFieldNames.Checked, bAutoInsertHeading, bAutoInsertSubtotals, True, False)
                Dim s As Section
                s = tx.Parent
                ' The section grows to fit the text box. For example, Top 0.5 with Height 0.3 in a
                ' section of height 0.7 sets the section height to 0.8.
                If tx.Top + tx.Height > s.Height Then
                    AssignPropertyValue(s, "Height", tx.Top + tx.Height)
                End If
                CursorState(False)
            End If
        End If

        If TypeOf ctl Is Label Then
            AssignControlDefaultFont(ctl, _SectionFonts)
            ' The label is named "lbl" followed by its text, passed through
            ' AssignValidControlName.
            AssignValidControlName(ctl, ardMain.Report, "lbl" & (CType(ctl, Label)).Text)
        End If

        If TypeOf ctl Is Barcode Then
            AssignValidControlName(ctl, ardMain.Report, "bcUnassigned")
            CType(ctl, Barcode).CheckSumEnabled = False
        End If

        If TypeOf ctl Is SubReport Then
            ProcessNewSubReport(ctl)
        End If
        _controlAdded = False
    End Sub

    ''' <summary>
    ''' Returns True only when it removed the control. Otherwise the function result stays False,
    ''' for example for any non-crosstab report, a header section, or a TextBox in a GroupFooter.
    ''' The control's parent is cast to Section.
    ''' </summary>
    Private Function Crosstab_NewControlPlaced(Optional ByVal ctl As ARControl = Nothing) As Boolean
        If ctl Is Nothing Then
            ctl = CType(ardMain.Selection(0), ARControl)
        End If

        If _Report.ReportType <> RWReportTypes.Crosstabs Then Return False
        If Not TypeOf ctl Is ARControl Then Return False

        Select Case CType(ctl.Parent, Section).Type
            Case SectionType.Detail, SectionType.ReportFooter
                CType(ctl.Parent, Section).Controls.Remove(ctl)
                MessageBox.Show("Cannot add new fields to this section in a Crosstab Report.", "Crosstab Report", MessageBoxButtons.OK, MessageBoxIcon.Information)
                _controlAdded = False
                Crosstab_NewControlPlaced = True
            Case SectionType.GroupFooter
                If Not TypeOf ctl Is TextBox Then
                    CType(ctl.Parent, Section).Controls.Remove(ctl)
                    MessageBox.Show("Can only add textbox fields to GroupFooters in a Crosstab Report.", "Crosstab Report", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    _controlAdded = False
                    Crosstab_NewControlPlaced = True
                End If
        End Select
    End Function

    ''' <summary>
    ''' Asks through the frmRwSubreports dialog which subreport to use, and links it to the new
    ''' control or deletes the control. Crosstab reports never get subreports.
    ''' </summary>
    Private Sub ProcessNewSubReport(ByRef ctl As ARControl)
        'Purpose:   New subreport was found
        'Inputs:    ctl         the control that was added

        Dim bDeleteControl As Boolean = False
        Dim fSubreports As frmRwSubreports
        Dim rwSubreport As clsRwARSubreport
        Dim sec As Section

        If Not TypeOf ctl Is SubReport Then Exit Sub

        'Determine if the subreport can be on the active
        sec = CType(ctl.Parent, Section)

        If _Report.ReportType <> RWReportTypes.Crosstabs Then
            fSubreports = New frmRwSubreports
            rwSubreport = New clsRwARSubreport(CType(ctl, SubReport))
            fSubreports.ParentKey = _Report.ReportKey
            fSubreports.SubReportKey = 0
            fSubreports.Links = Nothing
            Select Case sec.Type
                ' Links are not offered in report header or footer sections.
                Case SectionType.ReportHeader, SectionType.ReportFooter
                    fSubreports.AllowLinks = False
                Case Else
                    fSubreports.AllowLinks = True
            End Select
            fSubreports.ShowDialog(Me)
            If fSubreports.Canceled = False Then
                ' Where links are allowed but none were chosen, the control is deleted, so a
                ' subreport outside the report header and footer needs at least one link.
                ' Cancelling the dialog also deletes it.
                If fSubreports.AllowLinks = True And (fSubreports.Links Is Nothing OrElse fSubreports.Links.Count = 0) Then
                    bDeleteControl = True
                Else
                    rwSubreport.SubreportKey = fSubreports.SubReportKey
                    rwSubreport.LinkDataset = fSubreports.Links
                    AssignValidControlName(ctl, ardMain.Report, "sub" & rwSubreport.Subreport)
                End If
            Else
                bDeleteControl = True
            End If
            fSubreports.Dispose()
        Else
            MessageBox.Show("Cannot place subreports on a crosstab report.", "Invalid Subreport Placement", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            bDeleteControl = True
        End If

        ' The removal runs with layout events disabled so it is not handled as a layout change.
        ' Selection moves to the section because the removed control can no longer be selected.
        If bDeleteControl = True Then
            _controlAdded = False
            _AllowDesignerLayoutChangedEvent = False
            sec.Controls.Remove(ctl)
            _AllowDesignerLayoutChangedEvent = True
            ardMain.Selection.Select(sec)
        End If

    End Sub

    ''' <summary>
    ''' Refreshes the format, alignment and report toolbars and writes the elapsed milliseconds to
    ''' the console.
    ''' </summary>
    Private Sub SetToolbarsAndMenus()
        Try
            Dim tickCount As Integer
            tickCount = Environment.TickCount
            SetToolbar(_tbFormat)
            SetToolbar(_tbAlignment)
            SetToolbar(_tbReport)
            Console.WriteLine(CStr(Environment.TickCount - tickCount) & " ms")
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' After each tool is enabled, a popup menu's own state is overwritten by whether any of its
    ''' child tools is enabled. A popup with no children ends up disabled.
    ''' </summary>
    Private Sub SetToolbar(ByVal tbar As UltraToolbar)
        'Purpose:   Tools on the toolbar are unknown, so hard-coding won't work.
        '           This routine will take the keys and try to find a match in the
        '           reports menu tools, contextmenu tools, and the ARDesigner.QueryAction

        Dim i As Integer
        Dim daAction As DesignerAction
        Dim strButtonKey As String

        Dim mnuExt As PopupMenuTool
        Dim daButton As ToolBase
        Dim strToolKey As String
        Dim daExtAction As DesignerAction
        Dim daExtMenu As ToolBase
        Dim j As Integer
        Dim k As Integer
        Dim bCheck As Boolean


        For i = 0 To tbar.Tools.Count - 1
            daButton = tbar.Tools(i)

            strButtonKey = daButton.Key
            daAction = GetActionFromKey(strButtonKey)
            SetToolbar_MenuDisableEnable(daButton, daAction, strButtonKey)


            'Process Popup menu tools getting the same key as the internal menus
            If TypeOf daButton Is PopupMenuTool Then
                mnuExt = CType(daButton, PopupMenuTool)
                For j = 0 To mnuExt.Tools.Count - 1
                    daExtMenu = mnuExt.Tools(j)
                    strToolKey = daExtMenu.Key

                    daExtAction = GetActionFromKey(strToolKey)
                    SetToolbar_MenuDisableEnable(daExtMenu, daExtAction, strToolKey)
                Next j

                bCheck = False
                For k = 0 To mnuExt.Tools.Count - 1
                    daExtMenu = mnuExt.Tools(k)
                    If daExtMenu.SharedProps.Enabled = True Then
                        bCheck = True
                        Exit For
                    End If
                Next k
                daButton.SharedProps.Enabled = bCheck
            End If

        Next i

    End Sub

    ''' <summary>
    ''' bEnable starts False, so a key that maps to DesignerAction.None and is not listed below
    ''' leaves the tool disabled. Listed keys override what the designer reports.
    ''' </summary>
    Private Sub SetToolbar_MenuDisableEnable(ByRef tb As ToolBase, ByVal daAction As DesignerAction, ByVal strButtonKey As String)
        Dim bEnable As Boolean

        If daAction <> DesignerAction.None Then
            bEnable = ardMain.QueryActionEnabled(daAction)
        End If

        Select Case strButtonKey
            Case frmRwDesigner.ToolsReport.MoveGroupUp.ToString, frmRwDesigner.ToolsReport.MoveGroupDown.ToString
                'make these items always enabled, and deal with the results in the button routine
                bEnable = True
                ' The move-group tools are enabled only while a group header or group footer
                ' section is selected.
                If SectionSelected(False, SectionType.GroupHeader) = False And SectionSelected(False, SectionType.GroupFooter) = False Then bEnable = False
            Case frmRwDesigner.ToolsReport.FitToPage.ToString, frmRwDesigner.ToolsReport.AdjustHeaderFields.ToString _
                , frmRwDesigner.ToolsAlign.LockControls.ToString _
                , frmRwDesigner.ToolsFile.Execute.ToString, frmRwDesigner.ToolsFile.Save.ToString _
                , frmRwDesigner.ToolsReport.Cancel.ToString, frmRwDesigner.ToolsReport.Zoom.ToString _
                , frmRwDesigner.ToolsReport.RedoHeaders.ToString, frmRwDesigner.ToolsReport.RedoFooters.ToString
                'make these items always enabled
                bEnable = True
            Case frmRwDesigner.ToolsFormat.LineColor.ToString _
                , frmRwDesigner.ToolsFormatLineStyles.Transparent.ToString, frmRwDesigner.ToolsFormatLineStyles.Solid.ToString, frmRwDesigner.ToolsFormatLineStyles.Dash.ToString _
                , frmRwDesigner.ToolsFormatLineStyles.Dot.ToString, frmRwDesigner.ToolsFormatLineStyles.DashDot.ToString, frmRwDesigner.ToolsFormatLineStyles.DashDotDot.ToString
                ' Line colour and line style tools are enabled only when the selection is made up
                ' entirely of lines.
                bEnable = True
                If LinesOnlySelected() = False Then
                    bEnable = False
                End If
        End Select

        tb.SharedProps.Enabled = bEnable
    End Sub

#Region "Private Functions"
    ''' <summary>
    ''' Returns True for an empty selection, because the loop never runs, and returns False if
    ''' reading the selection throws.
    ''' </summary>
    Private Function LinesOnlySelected() As Boolean
        Dim i As Integer
        Try
            For i = 0 To ardMain.Selection.Count - 1
                If Not TypeOf ardMain.Selection.Item(i) Is Line Then
                    Return False
                End If
            Next i
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region
End Class
