Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.Design
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win
Imports System.ComponentModel
Imports JalnoRen.Business
Imports EVDEREL.Misc
Imports NortaNix

Partial Public Class frmRwDesigner
    Inherits SasBaseClasses.SasBaseForm
    Implements System.Windows.Forms.IMessageFilter

#Region " Menus                                              "
#Region " Menus Report                                       "
#Region " Menus Align                                        "
    Private Sub MenuAlign_FitToPage_FieldSizeAdjust(ByVal sngAdjust As Single, ByVal bolSizeAdjust As Boolean)

        Dim AC As ARControl
        Const sngMinHeight As Single = 0.06944445F
        Dim sect As DataDynamics.ActiveReports.Section

        With ardMain.Report
            For i = 0 To .Sections.Count - 1
                sect = .Sections(i)
                With sect
                    ' The section height is scaled first, so the bottom check below uses the
                    ' new height.
                    AssignPropertyValue(CObj(sect), "Height", .Height * sngAdjust)
                    For y = 0 To .Controls.Count - 1
                        AC = .Controls(y)

                        If bolSizeAdjust Then
                            MenuAlign_FitToPage_AdjustFont(AC, sngAdjust)
                        End If

                        AC.Left *= sngAdjust
                        AC.Top *= sngAdjust
                        ' Width and height never shrink below sngMinHeight. A tiny scale
                        ' factor therefore cannot make a control zero-sized.
                        AC.Width = Math.Max(sngMinHeight, AC.Width * sngAdjust)
                        AC.Height = Math.Max(sngMinHeight, AC.Height * sngAdjust)

                        ' Keeps the control's right edge within the report's PrintWidth by
                        ' moving the control left rather than narrowing it.
                        If AC.Left + AC.Width > ardMain.Report.PrintWidth Then
                            AC.Left = ardMain.Report.PrintWidth - AC.Width
                        End If

                        If AC.Top + AC.Height > .Height Then
                            AC.Top = .Height - AC.Height
                        End If

                    Next
                End With
            Next
        End With

        ardMain.Refresh()
    End Sub
    Private Sub MenuAlign_FitToPage_AdjustFont(ByRef ctl As DataDynamics.ActiveReports.ARControl, ByVal sngAdjust As Single)

        Dim AT As DataDynamics.ActiveReports.TextBox
        Dim AL As DataDynamics.ActiveReports.Label
        Dim fntNew As System.Drawing.Font
        Dim sngSize As Single

        If TypeOf ctl Is DataDynamics.ActiveReports.TextBox Then
            AT = CType(ctl, DataDynamics.ActiveReports.TextBox)
            ' Font size never drops below 6 and is rounded to a whole size. For example, 10 x
            ' 0.75 = 7.5 rounds to 8, and 10 x 0.5 = 5 is raised to 6.
            sngSize = Math.Max(6, AT.Font.Size * sngAdjust)
            sngSize = System.Math.Round(sngSize)
            With AT.Font
                fntNew = EVDEREL.EVDERELMisc.FontCreate(.Bold, _
                    .Italic, .Underline, .Strikeout, .Name, _
                    sngSize)
            End With
            AssignPropertyValue(CObj(AT), "Font", fntNew)
        ElseIf TypeOf ctl Is DataDynamics.ActiveReports.Label Then
            AL = CType(ctl, DataDynamics.ActiveReports.Label)
            sngSize = Math.Max(6, AL.Font.Size * sngAdjust)
            sngSize = System.Math.Round(sngSize)
            With AL.Font
                fntNew = EVDEREL.EVDERELMisc.FontCreate(.Bold, _
                    .Italic, .Underline, .Strikeout, .Name, _
                    sngSize)
            End With
            AssignPropertyValue(CObj(AL), "Font", fntNew)
        End If


    End Sub
    Private Sub MenuAlign_ControlsToLeft()

        If ardMain.Selection.Count = 0 Then Exit Sub

        Dim ctlLeft, ctl As ARControl
        Dim sngAdjust As Single

        ctlLeft = ardMain.Selection.Item(0)
        For i = 0 To ardMain.Selection.Count - 1
            ctl = ardMain.Selection.Item(i)
            If ctl.Left < ctlLeft.Left Then
                ctlLeft = ctl
            End If
        Next

        ' Every selected control moves by the leftmost control's Left, so the spacing between
        ' them stays the same and the leftmost one lands at 0.
        sngAdjust = ctlLeft.Left

        For i = 0 To ardMain.Selection.Count - 1
            ctl = ardMain.Selection.Item(i)
            MenuAlign_ControlsChangeCoorX(ctl, ctl.Left - sngAdjust)
            'Make sure the controls move without overlapping the left side.
            If ctl.Left < 0 Then
                MenuAlign_ControlsChangeCoorX(ctl, 0)
            End If
        Next
        ardMain.Refresh()
    End Sub
    Private Sub MenuAlign_ControlsChangeCoorX(ByRef ctl As DataDynamics.ActiveReports.ARControl, ByVal sCoorX As Single)

        'If the control is a line, a special class is needed,
        'because of the X1, X, X2 usage.
        'Otherwise, modify the left coordinate.
        If TypeOf ctl Is DataDynamics.ActiveReports.Line Then
            ' Lines are moved through clsRwARLine so that both endpoints shift together.
            Dim ARL As New clsRwARLine(CType(ctl, DataDynamics.ActiveReports.Line))
            ARL.X = sCoorX
        Else
            ctl.Left = sCoorX
        End If

    End Sub
    Private Sub MenuAlign_ControlsToRight()

        If ardMain.Selection.Count = 0 Then Exit Sub

        Dim ctlRight, ctl As ARControl
        Dim sngAdjust As Single

        'Get the last control all the other controls will be coapared to.
        '-and adjust to move all objects to the right.
        ctlRight = ardMain.Selection.Item(0)
        For i = 0 To ardMain.Selection.Count - 1
            ctl = ardMain.Selection.Item(i)
            If ctl.Left + ctl.Width > ctlRight.Left + ctlRight.Width Then
                ctlRight = ctl
            End If
        Next

        ' Shift so the rightmost edge lands on PrintWidth. For example, with PrintWidth 7.5
        ' and the rightmost control at Left 5, Width 1, every control moves by 1.5.
        sngAdjust = ardMain.Report.PrintWidth - ctlRight.Left - _
            ctlRight.Width

        For i = 0 To ardMain.Selection.Count - 1
            ctl = ardMain.Selection.Item(i)
            MenuAlign_ControlsChangeCoorX(ctl, ctl.Left + sngAdjust)
        Next
        ardMain.Refresh()
    End Sub
    Private Sub MenuAlign_ControlsToTop()

        If ardMain.Selection.Count = 0 Then Exit Sub

        Dim ctlTop, ctl As ARControl
        Dim sngAdjust As Single

        ctlTop = ardMain.Selection.Item(0)
        For i = 0 To ardMain.Selection.Count - 1
            ctl = ardMain.Selection.Item(i)
            If ctl.Top < ctlTop.Top Then
                ctlTop = ctl
            End If
        Next

        sngAdjust = ctlTop.Top
        For i = 0 To ardMain.Selection.Count - 1
            ctl = ardMain.Selection.Item(i)
            MenuAlign_ControlsChangeCoorY(ctl, ctl.Top - sngAdjust)
            If ctl.Top < 0 Then
                MenuAlign_ControlsChangeCoorY(ctl, 0)
            End If
        Next

        ardMain.Refresh()
    End Sub
    Private Sub MenuAlign_ControlsChangeCoorY(ByRef ctl As DataDynamics.ActiveReports.ARControl, ByVal sCoorY As Single)

        'If the control is a line, a special class is needed,
        'because of the Y1, Y, Y2 usage.
        'Otherwise, modify the top coordinate.
        If TypeOf ctl Is DataDynamics.ActiveReports.Line Then
            Dim ARL As New clsRwARLine(CType(ctl, DataDynamics.ActiveReports.Line))
            ARL.Y = sCoorY
        Else
            ctl.Top = sCoorY
        End If

    End Sub
    Private Sub MenuAlign_ControlsToBottom()

        If ardMain.Selection.Count = 0 Then Exit Sub

        Dim ctlBottom, ctl As ARControl
        Dim sngAdjust As Single

        'Determine current control in order to obtain
        'a starting point for movement on common section.
        ctlBottom = ardMain.Selection.Item(0)

        'The controls may not be on the same section, show
        'secondary control as a reference.
        Dim sect As DataDynamics.ActiveReports.Section
        ' The target height comes from the section of the first selected control, even when
        ' the lowest control is in another section.
        sect = ctlBottom.Parent

        For i = 0 To ardMain.Selection.Count - 1
            ctl = ardMain.Selection.Item(i)
            If ctl.Top + ctl.Height > ctlBottom.Top + ctlBottom.Height Then
                ctlBottom = ctl
            End If
        Next

        'Calculate movement based on current control versus secondary control.
        sngAdjust = sect.Height - ctlBottom.Top - ctlBottom.Height

        For i = 0 To ardMain.Selection.Count - 1
            ctl = ardMain.Selection.Item(i)
            MenuAlign_ControlsChangeCoorY(ctl, ctl.Top + sngAdjust)
        Next
        ardMain.Refresh()
    End Sub
#End Region
#Region " Menus Report GroupSet                               "
    Private Sub MenuReport_GroupSetMove(ByVal bUp As Boolean)
        GroupSetMove(bUp)
    End Sub
    Private ReadOnly Property GroupSets() As clsGroupSet()
        Get
            Dim iIndex As Integer
            Dim iPreviousGroupSet As Integer
            Dim clGrpSet() As clsGroupSet = Nothing

            With ardMain.Report
                For j As Integer = 0 To .Sections.Count - 1
                    Dim sct As DataDynamics.ActiveReports.Section = .Sections(j)
                    If sct.Type = SectionType.GroupHeader Then
                        Dim clGH As New clsRwARGroupHeader(CType(sct, DataDynamics.ActiveReports.GroupHeader))
                        ' Only adjacent headers with the same GroupSet are merged into one
                        ' entry. For example, headers with sets 1,1,2 give two entries: set 1
                        ' with Count 2 and set 2 with Count 1.
                        If clGH.GroupSet <> iPreviousGroupSet Then
                            ReDim Preserve clGrpSet(iIndex)
                            clGrpSet(iIndex).GroupSet = clGH.GroupSet
                            clGrpSet(iIndex).SectionIndexStart = j
                            clGrpSet(iIndex).SectionIndexEnd = j
                            clGrpSet(iIndex).Count = 1
                            iIndex += 1
                        Else 'Continues from previous header, possibly.
                            clGrpSet(iIndex - 1).SectionIndexEnd = j
                            clGrpSet(iIndex - 1).Count += 1
                        End If
                        iPreviousGroupSet = clGH.GroupSet
                    End If
                Next
            End With

            ' Returns Nothing when the report has no group headers.
            Return clGrpSet
        End Get
    End Property
    Private ReadOnly Property GroupHeaders() As clsGroupHeader()
        Get
            Dim iIndex As Integer
            Dim gh() As clsGroupHeader = Nothing

            With ardMain.Report
                For j As Integer = 0 To .Sections.Count - 1
                    Dim sct As DataDynamics.ActiveReports.Section = .Sections(j)
                    If sct.Type = SectionType.GroupHeader Then
                        Dim clGH As New clsRwARGroupHeader(CType(sct, DataDynamics.ActiveReports.GroupHeader))
                        ReDim Preserve gh(iIndex)
                        gh(iIndex).GroupSet = clGH.GroupSet
                        gh(iIndex).ReportSelection = clGH.Selection
                        gh(iIndex).GroupHeader = CType(sct, DataDynamics.ActiveReports.GroupHeader)
                        gh(iIndex).SectionIndex = j
                        gh(iIndex).Name = sct.Name
                        ' Shows the set and the selection as two-digit numbers. For example,
                        ' set 2 with selection 3 gives "02.03".
                        gh(iIndex).NumericDisplay = EVDEREL.EVDERELStrings.Format(gh(iIndex).GroupSet, "00") & _
                            "." & EVDEREL.EVDERELStrings.Format(gh(iIndex).ReportSelection, "00")
                        iIndex += 1
                    End If

                Next
            End With

            Return gh
        End Get
    End Property
    Private Sub GroupSetMove(ByVal bUp As Boolean)
        'This function moves a GroupSet of headers and footers up or
        'down. The current GroupSet determines which GroupSet will be
        'moved, e.g., 2 is the second GroupSet in the report, no
        'matter how many items within it.

        Dim iGroupSetCurrent As Integer
        iGroupSetCurrent = GroupSetCurrent()
        If iGroupSetCurrent = -1 Then Exit Sub

        Dim iGroupSetNew, iGroupSetTMP As Integer
        Dim iIndex, iIndexNew, j As Integer

        Dim clgrpset() As clsGroupSet
        Dim sect As DataDynamics.ActiveReports.Section

        Dim sectHeaderMover As DataDynamics.ActiveReports.Section
        Dim sectHeaderMoved As DataDynamics.ActiveReports.Section
        Dim colSect As DataDynamics.ActiveReports.SectionCollection

        'Regardless of header/footer, the arrow always reflects
        'the appearance of the header. Top of screen = header
        'top of sections. If a footer is selected, then reverse
        'the meaning of up and down.
        sect = ardMain.Selection(0)
        ' Footers are nested in reverse order, so the direction is flipped to keep the arrow
        ' matching the header's move.
        If sect.Type = SectionType.GroupFooter Then bUp = Not bUp

        clgrpset = GroupSets 'Get GroupSet array.

        ' GroupSet numbers are compared with positions in the array, so they must run 1..n in
        ' section order. GroupHeaderDeleted keeps that numbering.
        If iGroupSetCurrent < 1 Or iGroupSetCurrent > clgrpset.GetUpperBound(0) + 1 Then Exit Sub
        If iGroupSetCurrent = 1 And bUp = True Then Exit Sub
        If iGroupSetCurrent = clgrpset.GetUpperBound(0) + 1 And bUp = False Then Exit Sub

        If bUp Then 'Determine direction
            iGroupSetTMP = iGroupSetCurrent - 1
            iGroupSetNew = iGroupSetCurrent
        Else
            iGroupSetTMP = iGroupSetCurrent
            iGroupSetNew = iGroupSetCurrent + 1
        End If

        colSect = ardMain.Report.Sections
        'iIndex = numeration index, iIndexNew is the index to insert (top moved section is located).
        'The sections of the lower GroupSet are inserted on the top of the upper GroupSet,
        'moving first the header, then the matching footer.
        iIndexNew = clgrpset(iGroupSetTMP - 1).SectionIndexStart
        ' Moves each header of the lower set to the top of the upper set, one per pass. Each
        ' header's footer is taken from the mirrored position (Count - index - 1), so headers
        ' and footers must stay nested symmetrically around the Detail section.
        For iIndex = clgrpset(iGroupSetNew - 1).SectionIndexStart To clgrpset(iGroupSetNew - 1).SectionIndexEnd
            sectHeaderMover = colSect.Item(iIndex)
            j = colSect.Count - iIndex - 1
            sectHeaderMoved = colSect.Item(j)
            colSect.Insert(iIndexNew, sectHeaderMover)
            ' Puts the footer at the mirror of the header's new position, which keeps the
            ' symmetric nesting that GroupSetsRename and GroupSetMove rely on.
            colSect.Insert(colSect.Count - iIndexNew - 1, sectHeaderMoved)
            iIndexNew += 1
        Next

        'Rename the groupset numbers based on moved region.
        GroupSetsRename(iGroupSetTMP, 99)
        GroupSetsRename(iGroupSetNew, iGroupSetTMP)
        GroupSetsRename(99, iGroupSetNew)

        ardMain.Refresh()

        ' Selects the section that was selected before the move again, so a repeated Up or
        ' Down keeps acting on the same group.
        ardMain.Selection.Select(sect)
    End Sub
    Private Function GroupSetCurrent() As Integer

        ' Returns -1 when nothing is selected, when the selection is not a section, or when it
        ' is not a group header or footer.
        GroupSetCurrent = -1

        'First validate that a control selected is actually in a section
        'and not the report itself.
        Dim sectSel As DataDynamics.ActiveReports.Section
        If ardMain.Selection.Count = 0 Then Exit Function
        If Not TypeOf ardMain.Selection.Item(0) Is DataDynamics.ActiveReports.Section Then Exit Function

        Dim sectGroupHeader As DataDynamics.ActiveReports.Section
        Dim iGroupSet As Integer
        Dim clgrouphdr As clsRwARGroupHeader
        clgrouphdr = Nothing

        sectSel = ardMain.Selection.Item(0)
        Select Case sectSel.Type
            Case DataDynamics.ActiveReports.SectionType.GroupHeader
                clgrouphdr = New clsRwARGroupHeader(CType(sectSel, DataDynamics.ActiveReports.GroupHeader))

            Case DataDynamics.ActiveReports.SectionType.GroupFooter
                ' A footer holds no group data, so the GroupSet is read from its matching
                ' header.
                sectGroupHeader = modReportControls.FindSectionMatch(ardMain.Report, sectSel)
                clgrouphdr = New clsRwARGroupHeader(CType(sectGroupHeader, DataDynamics.ActiveReports.GroupHeader))

            Case Else
                Exit Function
        End Select

        'Now that we know the group and related header and footer.
        iGroupSet = clgrouphdr.GroupSet

        Return iGroupSet
    End Function
    Private Sub GroupSetsRename(ByVal iGroupSetOld As Integer, ByVal iGroupSetNew As Integer)

        Dim iGroupSetSel As Integer
        Dim iIndex As Integer
        Dim sectHeader As DataDynamics.ActiveReports.Section
        Dim sectFooter As DataDynamics.ActiveReports.Section
        Dim clGH As clsRwARGroupHeader

        With ardMain.Report
            For iIndex = 0 To .Sections.Count - 1
                sectHeader = .Sections(iIndex)
                If sectHeader.Type = SectionType.GroupHeader Then
                    clGH = New clsRwARGroupHeader(CType(sectHeader, DataDynamics.ActiveReports.GroupHeader))
                    iGroupSetSel = clGH.GroupSet
                    If iGroupSetSel = iGroupSetOld Then
                        clGH.GroupSet = iGroupSetNew
                        ' The footer is found at the mirrored index of its header and is
                        ' renamed from the header's name, with "Header" replaced by "Footer".
                        sectFooter = .Sections(.Sections.Count - iIndex - 1)
                        AssignPropertyValue(CObj(sectFooter), "Name", _
                            EVDEREL.EVDERELStrings.Replace(clGH.Name, "Header", "Footer"))
                    End If

                End If
            Next
        End With
    End Sub
    Private Sub GroupHeaderDeleted()

        'GroupSets
        Dim arrGrp() As clsGroupSet
        arrGrp = GroupSets
        ' No group headers left, so there is nothing to renumber.
        If arrGrp Is Nothing Then Exit Sub

        'GroupSet, GroupHeader
        For i As Integer = 0 To arrGrp.GetUpperBound(0)
            'Only compare groupsets thru 1st group header found - not group footer
            If arrGrp(i).GroupSet <> i + 1 Then
                GroupSetsRename(arrGrp(i).GroupSet, i + 1)
            End If
        Next

    End Sub
#End Region
#Region " Menus Report Reports                                "
    Private Sub MenuReport_RedoHeaders()

        Dim c As ARControl
        Dim sngMaxY, sngY As Single
        Dim lbl As DataDynamics.ActiveReports.Label
        Dim sectReportHeader As DataDynamics.ActiveReports.Section
        Dim sectDetail As DataDynamics.ActiveReports.Section
        Dim AR As DataDynamics.ActiveReports.ActiveReport

        AR = ardMain.Report
        ' Column headings are rebuilt in the PageHeader section.
        sectReportHeader = FindSectionType(AR, DataDynamics.ActiveReports.SectionType.PageHeader)
        sectDetail = FindSectionType(AR, DataDynamics.ActiveReports.SectionType.Detail)

        'Header does not exist? OK, don't do anything!
        If sectReportHeader Is Nothing Then Exit Sub
        ' A zero-height header is treated as absent.
        If sectReportHeader.Height = 0 Then Exit Sub
        'You can't have headers unless you have at least one detail line
        'in a section. If this does not exist, ardMain will allow the delete
        'but will not allow an insert at that point.
        If sectDetail Is Nothing Then Exit Sub

        'Determine vertical header lowest control point.
        sngMaxY = 0
        ' Only textboxes whose DataType starts with "Special" set the line below which the
        ' column labels sit.
        For i = 0 To sectReportHeader.Controls.Count - 1
            c = sectReportHeader.Controls(i)
            If TypeOf c Is DataDynamics.ActiveReports.TextBox Then
                Dim bxt As New clsRwARTextBox(CType(c, DataDynamics.ActiveReports.TextBox), Nothing)
                If EVDEREL.EVDERELStrings.Left(bxt.DataType.ToString, 7) = "Special" Then
                    If bxt.Y + bxt.Height > sngMaxY Then
                        sngMaxY = bxt.Y + bxt.Height
                    End If
                End If
            End If
        Next

        'Delete all labels from this section
        For i = sectReportHeader.Controls.Count - 1 To 0 Step -1
            c = sectReportHeader.Controls(i)
            If TypeOf c Is DataDynamics.ActiveReports.Label Then
                If c.Top >= (sngMaxY - 0.01) Then
                    'If the label is close to the textbox 'max y',
                    'then delete it.
                    sectReportHeader.Controls.Remove(c)
                End If
            End If
        Next

        'Create fonts to use.
        Dim objFonts As New clsRwDefaultSectionFonts
        'Create labels from Detail textboxes by skipping headers or footers.
        For i = 0 To sectDetail.Controls.Count - 1
            c = sectDetail.Controls(i)
            If TypeOf c Is DataDynamics.ActiveReports.TextBox Then
                Dim bxt As New clsRwARTextBox(CType(c, DataDynamics.ActiveReports.TextBox), Nothing)
                lbl = New DataDynamics.ActiveReports.Label
                lbl.Text = EVDEREL.EVDERELStrings.FriendlyName(bxt.DataField)
                lbl.Left = bxt.X
                ' Each new label keeps the detail textbox's X, width and vertical offset,
                ' shifted down to start at sngMaxY.
                lbl.Top = sngMaxY + bxt.Y
                lbl.Width = bxt.Width
                AssignValidControlName(lbl, AR, "lbl" & lbl.Text)
                ' The label is added to the section before its font is set and its size is
                ' measured, and its height is taken from that measurement.
                sectReportHeader.Controls.Add(lbl)
                AssignControlDefaultFont(lbl, objFonts, -1)
                Dim sz As SizeF = DetermineLabelSize(lbl)
                lbl.Height = sz.Height
            End If
        Next

        'Adjust vertical lowest point here.
        sngY = modReportControls.FindLowestControlPoint(sectReportHeader)
        If sngY > sectReportHeader.Height Then
            AssignPropertyValue(CObj(sectReportHeader), "Height", sngY)
        End If

        ardMain.Refresh()

    End Sub
    Private Sub MenuReport_RedoFooters()

        Dim c As ARControl
        Dim AR As DataDynamics.ActiveReports.ActiveReport
        Dim sectPageFooter As DataDynamics.ActiveReports.Section
        Dim objDefaultDataTypes As clsRwDefaultDataTypes
        AR = ardMain.Report

        sectPageFooter = Nothing
        ' Despite its name, this variable holds the Detail section. Its textboxes are the
        ' source for the footer totals.
        sectPageFooter = FindSectionType(AR, DataDynamics.ActiveReports.SectionType.Detail)
        If sectPageFooter Is Nothing Then Exit Sub

        objDefaultDataTypes = New clsRwDefaultDataTypes
        ' In group and report footers, numeric textboxes are removed unless their ColumnType
        ' is CN or GC. Other textboxes are kept. The loop runs backwards because it removes
        ' items.
        For i = 0 To AR.Sections.Count - 1
            With AR.Sections(i)
                If .Type = SectionType.GroupFooter Or .Type = SectionType.ReportFooter Then
                    For y = .Controls.Count - 1 To 0 Step -1
                        c = .Controls(y)
                        If TypeOf c Is DataDynamics.ActiveReports.TextBox Then
                            Dim txt As New clsRwARTextBox(CType(c, DataDynamics.ActiveReports.TextBox), Nothing)
                            If objDefaultDataTypes(txt.DataType).DataTypeCategory = SU.RWDataTypeCategories.Number Then
                                If txt.ColumnType <> SU.RWColumnTypes.CN And _
                                    txt.ColumnType <> SU.RWColumnTypes.GC Then

                                    'Only remove non-calculated fields.
                                    .Controls.Remove(c)

                                End If

                            End If
                        End If
                    Next
                End If
            End With

        Next

        Dim objFonts As New clsRwDefaultSectionFonts
        ' A total is inserted for every Detail textbox. AutoInsertSumsFields receives the
        ' shared font set.
        For i = 0 To sectPageFooter.Controls.Count - 1
            c = sectPageFooter.Controls(i)
            If TypeOf c Is DataDynamics.ActiveReports.TextBox Then
                Dim txt As DataDynamics.ActiveReports.TextBox
                txt = CType(c, DataDynamics.ActiveReports.TextBox)
                AutoInsertSumsFields(txt, objFonts, AR, True, True)
            End If
        Next

        ardMain.Refresh()

    End Sub
#End Region
#End Region
#Region " Menus Insert                                       "
    Private Sub MenuAlign_ToggleLock()
        Try

            ' The toolbar check state is only synced when the action runs. Errors are logged
            ' and not rethrown.
            If ExecuteAction(DesignerAction.FormatLockControls) Then _btLockControls.Checked = ardMain.LockControls

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub
    Private Sub Menu_Insert(ByVal strToolKey As String)
        Select Case strToolKey
            Case frmRwDesigner.ToolsInsert.ReportHeaderFooter.ToString
                MenuInsert_HeaderFooter(SectionType.ReportHeader, DesignerAction.InsertReportHF)
            Case frmRwDesigner.ToolsInsert.PageHeaderFooter.ToString
                MenuInsert_HeaderFooter(SectionType.PageHeader, DesignerAction.InsertPageHF)
            Case frmRwDesigner.ToolsInsert.GroupHeaderFooter.ToString
                MenuInsert_GroupHeaderFooter()
            Case Else
                MenuInsert_ToolboxControlClicked(strToolKey)
        End Select
    End Sub
    Private Sub MenuInsert_HeaderFooter(ByVal vSectionType As DataDynamics.ActiveReports.SectionType, _
                                        ByVal vDesignerAction As DataDynamics.ActiveReports.Design.DesignerAction)

        Dim section As DataDynamics.ActiveReports.Section
        Dim sectionFooter As DataDynamics.ActiveReports.Section

        section = FindSectionType(ardMain.Report, vSectionType)

        ' Only one report or page header/footer pair is allowed, so a second insert is refused
        ' with a message.
        If (Not (section Is Nothing)) Then
            MessageBox.Show("The " & vSectionType.ToString & "/Footer already exists.", "Already Exists", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ardMain.ExecuteAction(vDesignerAction)

        'Rename controls that can be referenced by scripts.
        section = FindSectionType(ardMain.Report, vSectionType)
        sectionFooter = FindSectionMatch(ardMain.Report, section)
        ' Removes every "1" from the generated names. For example, "PageHeader1" becomes
        ' "PageHeader", so scripts can refer to a fixed name.
        AssignPropertyValue(CObj(section), "Name", section.Name.Replace("1", ""))
        AssignPropertyValue(CObj(sectionFooter), "Name", sectionFooter.Name.Replace("1", ""))

    End Sub
    Private Sub MenuInsert_GroupHeaderFooter()

        Using frmF As New frmRwFields
        frmF.ViewGroupDetailsClass = _ViewGroupDetails
        frmF.FormulasClass = _Formulas
        frmF.GroupSets = GroupSets
        frmF.GroupHeaders = GroupHeaders
        frmF.Selections = New clsRwSelections(_Report.ReportKey)
        frmF.GroupHeaderInsertMode = True
        frmF.FormPermission = SU.LookUpValues.PermissionTypes.Control Or SU.LookUpValues.PermissionTypes.Insert Or SU.LookUpValues.PermissionTypes.Update
        frmF.ShowDialog(Me)
        Dim sDataField As String
        sDataField = frmF.SelectedField
        ' An empty field means the dialog was cancelled, so no group is inserted.
        If EVDEREL.EVDERELStrings.Length(sDataField) = 0 Then Exit Sub

        If ExecuteAction(DesignerAction.InsertGroupHeader) Then
            'clsrwARGroupHeader stores a vailc GroupHeader control
            'inofmraiont for enabling group parameters to be set.
            'Too bad that DD didn't put the name of the group in the section
            'instead of having it nested as a property in the group
            'header control.
            Dim clrwghdr As New clsRwARGroupHeader(CType(ardMain.Selection.Item(0), DataDynamics.ActiveReports.GroupHeader))
            'Assign name here to enable group movement toolbars to work.
            'Must be done before new grouping sets are inserted.
            clrwghdr.Name = "GroupHeader_______"
            clrwghdr.GroupSet = frmF.SelectedGroupSet
            clrwghdr.Selection = frmF.SelectedSelection
            clrwghdr.DataField = sDataField

            'Get references to the correct section and bind label to it.
            Dim grpHdr As DataDynamics.ActiveReports.GroupHeader
            Dim grpFtr As DataDynamics.ActiveReports.GroupFooter
            grpHdr = ardMain.Selection(0)
            grpFtr = FindSectionMatch(ardMain.Report, grpHdr)
            ' The footer name mirrors the header name, which GroupSetsRename also relies on.
            AssignPropertyValue(CObj(grpFtr), "Name", grpHdr.Name.Replace("Header", "Footer"))

            'Groups were added using DD's group script, now, all we do is
            'add a label and bind the field.
            GroupHeaderMoveNew(grpHdr, grpFtr)
            Dim lblNew As New DataDynamics.ActiveReports.Label
            CreateGroupHeaderLabel(lblNew, grpHdr)
            Dim txtNew As New DataDynamics.ActiveReports.TextBox
            txtNew.DataField = sDataField
            'Label width = name of field, default to that the reader selected
            'That there can be other entries beyond than the default entry..
            txtNew.Left = lblNew.Width
            grpHdr.Controls.Add(txtNew)
            DesignerControlAdded(txtNew, True)
            ' The section height is only trimmed down to the textbox's bottom edge and is not
            ' grown here.
            If txtNew.Top + txtNew.Height < grpHdr.Height Then
                AssignPropertyValue(CObj(grpHdr), "Height", txtNew.Top + txtNew.Height)
            End If

            'Cannot select grpFtr as it is a different GroupSet than the Header.
            ardMain.Selection.Select(grpHdr)
            ' Reloads the designer from a clone of the report so that the inserted group and
            ' its controls are shown.
            DesignerRefresh()
        End If
        End Using

    End Sub
#End Region
#End Region
    Private Sub DesignerRefresh()
        Dim AR As DataDynamics.ActiveReports.ActiveReport = DesignerReportClone()
        DisplayToDesigner(AR, False)
    End Sub
    ''' <summary>
    ''' The label text is the field's friendly name followed by ": ". It is sized after it is
    ''' added to the header.
    ''' </summary>
    Public Sub CreateGroupHeaderLabel(ByVal lbl As DataDynamics.ActiveReports.Label, ByVal oGroupHeader As DataDynamics.ActiveReports.GroupHeader)
        lbl.Text = EVDEREL.EVDERELStrings.FriendlyName(oGroupHeader.DataField) & ": "
        oGroupHeader.Controls.Add(lbl)
        DesignerControlAdded(lbl, False)
        AssignLabelSize(lbl)
    End Sub
End Class
