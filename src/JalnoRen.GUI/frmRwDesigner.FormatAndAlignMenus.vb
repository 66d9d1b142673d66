' Handles the view, format, align, help and report menu commands of the report designer form, with
' the designer control ardMain at the centre of each. Each menu handler gets a tool key string and
' compares it with the ToString of an enum member. A matching command either becomes an
' ardMain.ExecuteAction call or a walk over ardMain.Selection, which sets a property on each
' control of a suitable type through AssignPropertyValue. The font name, font size and zoom combos
' feed the selection or ardMain.Zoom directly. The font combo changes are ignored while
' _SelectingObject is set. MenuReport_FitToPage turns off _AllowDesignerLayoutChangedEvent while
' it rescales the layout.
Imports EVDEREL
Imports JalnoRen.Business
Imports DataDynamics
Imports DataDynamics.ActiveReports.Design
Imports DataDynamics.ActiveReports

Partial Public Class frmRwDesigner
  Inherits SasBaseClasses.SasBaseForm
  Implements IMessageFilter

#Region "Private Variables"
#End Region    'Private Variables

#Region "Form"
  ''' <summary>
  ''' Visits every control in every report section and hands each TextBox to AdjustFieldDisplayText,
  ''' passing whether field names are to be shown and the _SystemFields list. All other control
  ''' types are left alone.
  ''' </summary>
  Private Sub MenuViewAdjustFieldNames()
    Dim bOrigDirtyFlag As Boolean
    Dim i As Integer
    Dim j As Integer

    ' Saved so it can be restored after the loop, which keeps this display-only switch from
    ' changing the report's modified state.
    bOrigDirtyFlag = ardMain.IsDirty

    For i = 0 To ardMain.Report.Sections.Count - 1
      For j = 0 To ardMain.Report.Sections(i).Controls.Count - 1
        If TypeOf (ardMain.Report.Sections(i).Controls(j)) Is TextBox Then
          AdjustFieldDisplayText(CType(ardMain.Report.Sections(i).Controls(j), TextBox), _btViewFieldNames.Checked, _SystemFields)
        End If
      Next
    Next

    ardMain.IsDirty = bOrigDirtyFlag
  End Sub

  ''' <summary>
  ''' The splitter area shows when any of the three pane toggles is checked. For example, with only
  ''' Properties checked, splDesigner and the grid are visible, tabQuery is hidden and the grid
  ''' docks Fill.
  ''' </summary>
  Private Sub MenuViewLayoutControlPanes()
    splDesigner.Visible = _btViewFieldsList.Checked Or _btViewPropertiesList.Checked Or _btViewContentsList.Checked
    pnlPropertyWindow.Visible = splDesigner.Visible
    pnlReportContents.Visible = _btViewContentsList.Checked
    splReportContentsFields.Visible = _btViewContentsList.Checked
    tabQuery.Visible = _btViewFieldsList.Checked
    arPropertyGrid.Visible = _btViewPropertiesList.Checked
    ' When the fields list is also shown, the property grid docks to the bottom so both can share
    ' the pane. Otherwise the grid takes all of it.
    If _btViewFieldsList.Checked Then
      arPropertyGrid.Dock = DockStyle.Bottom
    Else
      arPropertyGrid.Dock = DockStyle.Fill
    End If
  End Sub

#End Region    'Form

#Region "Menus"
  ''' <summary>
  ''' Each toolbar's visibility follows the Checked state of its own menu button. A key that matches
  ''' none of the cases changes nothing.
  ''' </summary>
  Private Sub Menu_ViewToolbars(ByVal strToolKey As String)
    Select Case strToolKey
      Case ToolsViewToolbars.ViewFormat.ToString()
        _tbFormat.Visible = _btViewToolbarFormat.Checked

      Case ToolsViewToolbars.ViewAlignment.ToString()
        _tbAlignment.Visible = _btViewToolbarAlignment.Checked

      Case ToolsViewToolbars.ViewToolbox.ToString()
        _tbToolbox.Visible = _btViewToolbarToolbox.Checked

      Case ToolsViewToolbars.ViewMaintenance.ToString()
        _tbMaintenance.Visible = _btViewToolbarMaintenance.Checked

      Case ToolsViewToolbars.ViewReport.ToString()
        _tbReport.Visible = _btViewToolbarReport.Checked

    End Select
  End Sub

#End Region    'Menus 

#Region "Help Menu"

  Private Sub Menu_Help(ByVal strToolKey As String)
    Select Case strToolKey
      Case ToolsHelp.AboutSAS.ToString
        ' The About dialog is shown modally and disposed as soon as it closes.
        Dim frm As New frmSuAbout
        frm.ShowDialog(Me)
        frm.Dispose()

      Case Else
        ' Every other help key is passed on to the base form's HelpOpts.
        Call MyBase.HelpOpts(strToolKey)

    End Select
  End Sub
#End Region    'Help Menu

#Region "Format Menu"

  ''' <summary>
  ''' Style, alignment and border keys become designer actions that work on the current selection.
  ''' The font and colour keys open a dialog first and change nothing unless it returns OK. Line
  ''' styles are handled by Menu_FormatLineStyle, not here.
  ''' </summary>
  Private Sub Menu_Format(ByVal strToolKey As String)
    Select Case strToolKey
      Case ToolsFormat.Bold.ToString
        Call ardMain.ExecuteAction(ActiveReports.design.DesignerAction.FontBold)

      Case ToolsFormat.Italic.ToString
        Call ardMain.ExecuteAction(ActiveReports.design.DesignerAction.FontItalic)

      Case ToolsFormat.Underline.ToString
        Call ardMain.ExecuteAction(ActiveReports.design.DesignerAction.FontUnderline)

      Case ToolsFormat.FontSettings.ToString
        If System.Windows.Forms.DialogResult.OK = dlgFont.ShowDialog Then
          ' Replaces the whole font (name, size and style) of each selected Label or TextBox with
          ' the font chosen in the dialog.
          MenuFormat_SetFontsAll(dlgFont.Font)
        End If

      Case ToolsFormat.AlignLeft.ToString
        Call ardMain.ExecuteAction(ActiveReports.design.DesignerAction.FontAlignLeft)

      Case ToolsFormat.AlignCenter.ToString
        Call ardMain.ExecuteAction(ActiveReports.design.DesignerAction.FontAlignCenter)

      Case ToolsFormat.AlignRight.ToString
        Call ardMain.ExecuteAction(ActiveReports.design.DesignerAction.FontAlignRight)

      Case ToolsFormat.AlignJustify.ToString
        Call ardMain.ExecuteAction(ActiveReports.design.DesignerAction.FontAlignJustify)

      Case ToolsFormat.BackColor.ToString
        ' The same dlgColor dialog serves the back, fore and line colour commands. Each one sets a
        ' different property on a different set of control types.
        If System.Windows.Forms.DialogResult.OK = dlgColor.ShowDialog Then
          MenuFormat_SetBackColor(ardMain.Selection, dlgColor.Color)
        End If

      Case ToolsFormat.ForeColor.ToString
        If System.Windows.Forms.DialogResult.OK = dlgColor.ShowDialog Then
          MenuFormat_SetForeColor(ardMain.Selection, dlgColor.Color)
        End If

      Case ToolsFormat.LineColor.ToString
        If System.Windows.Forms.DialogResult.OK = dlgColor.ShowDialog Then
          MenuFormat_SetLineColor(ardMain.Selection, dlgColor.Color)
        End If

      Case ToolsFormat.Border.ToString
        Call ardMain.ExecuteAction(ActiveReports.design.DesignerAction.Borders)

    End Select
  End Sub

#Region "Format Font Name, Size and Zoom"

  ''' <summary>
  ''' The list is cleared first so that repeated calls don't add duplicates. It then holds 20 sizes:
  ''' 4 to 12 in steps of 1 (9 items), 14 to 28 in steps of 2 (8 items), and then 36, 48 and 72.
  ''' </summary>
  Private Sub FillFontSizes()
    Dim i As Integer
    Dim iList As Infragistics.Win.ValueListItemsCollection

    iList = _cboFontSize.ValueList.ValueListItems

    With iList
      .Clear()
      For i = 4 To 12
        .Add(i)
      Next

      For i = 14 To 28 Step 2
        .Add(i)
      Next

      .Add(36)
      .Add(48)
      .Add(72)
    End With
  End Sub

  ''' <summary>
  ''' Zoom entries are percent strings. _cboZoom_ToolValueChanged strips the trailing character
  ''' before converting the number to a scale factor.
  ''' </summary>
  Private Sub FillZoomSizes()
    Dim iList As Infragistics.Win.ValueListItemsCollection

    iList = _cboZoom.ValueList.ValueListItems

    With iList
      .Clear()
      .Add("100%")
      .Add("150%")
      .Add("200%")
      .Add("250%")
      .Add("300%")
    End With

    _cboZoom.Text = "100%"
  End Sub

  Private Sub _cboFontName_ToolValueChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolEventArgs) Handles _cboFontName.ToolValueChanged
    Try
      ' While _SelectingObject is set the change is ignored, so values written into the combo at
      ' that time are not pushed back onto the selected controls.
      If _SelectingObject Then Return

      ' An empty combo text is skipped, so clearing the box leaves the selected fonts unchanged.
      If _cboFontName.Text.Length <> 0 Then
        Call SetFontName()
      End If
    Catch exCurr As Exception
      Call LogError(exCurr, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
  End Sub

  Private Sub _cboFontSize_ToolValueChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolEventArgs) Handles _cboFontSize.ToolValueChanged
    Try
      ' Same guard as the font name combo.
      If _SelectingObject Then Return

      If _cboFontSize.Text.Length <> 0 Then
        ' SetFontSize converts the text with CSng. Text that isn't a number throws there, and the
        ' error is caught and logged below.
        Call SetFontSize()
      End If
    Catch exCurr As Exception
      Call LogError(exCurr, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
  End Sub

  Private Sub _cboZoom_ToolValueChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolEventArgs) Handles _cboZoom.ToolValueChanged
    Try
      Dim strWork As String

      ' Drops the last character, which is the percent sign of the list entries. For example,
      ' "150%" becomes "150", which sets a zoom of 150 / 100 = 1.5.
      strWork = EVDERELStrings.Left(_cboZoom.Text, EVDERELStrings.Length(_cboZoom.Text) - 1)
      ardMain.Zoom = CSng(strWork) / 100
    Catch exCurr As Exception
      Call LogError(exCurr, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
  End Sub

  Private Sub MenuFormat_SetFontsAll(ByVal oFont As Font)
    Dim i As Integer

    ' Nothing is selected, so there is nothing to change.
    If ardMain.Selection.Count = 0 Then Return

    For i = 0 To ardMain.Selection.Count - 1
      ' Only ARControl items are passed on, and other selected items are skipped.
      ' MenuFormat_SetFont then applies the font only to Label and TextBox.
      If TypeOf ardMain.Selection(i) Is ActiveReports.ARControl Then MenuFormat_SetFont(CType(ardMain.Selection(i), ActiveReports.ARControl), oFont)
    Next
  End Sub

  ''' <summary>
  ''' Label and TextBox get the same font. Other control types are left unchanged.
  ''' </summary>
  Private Sub MenuFormat_SetFont(ByVal ctl As ActiveReports.ARControl, ByVal oFont As Font)
    If TypeOf (ctl) Is Label Then
      AssignPropertyValue(ctl, "Font", oFont)
    ElseIf TypeOf (ctl) Is TextBox Then
      AssignPropertyValue(ctl, "Font", oFont)
    End If
  End Sub

  ''' <summary>
  ''' Builds a new font for each selected TextBox or Label from that control's own font, keeping its
  ''' bold, italic, underline, strikeout and size but taking the name from the combo. For example, a
  ''' 10 pt bold Arial label set to Tahoma becomes 10 pt bold Tahoma. Selections with mixed sizes
  ''' keep their sizes.
  ''' </summary>
  Private Sub SetFontName()
    Dim i As Integer
    Dim oFont As Font

    If ardMain.Selection.Count = 0 Then Return

    For i = 0 To ardMain.Selection.Count - 1
      If TypeOf ardMain.Selection(i) Is TextBox Then
        With CType(ardMain.Selection(i), TextBox)
          oFont = FontCreate(.Font.Bold, .Font.Italic, .Font.Underline, .Font.Strikeout, _cboFontName.Text, .Font.Size)
          AssignPropertyValue(ardMain.Selection(i), "Font", oFont)
        End With

      ElseIf TypeOf ardMain.Selection(i) Is Label Then
        With CType(ardMain.Selection(i), Label)
          oFont = FontCreate(.Font.Bold, .Font.Italic, .Font.Underline, .Font.Strikeout, _cboFontName.Text, .Font.Size)
          AssignPropertyValue(ardMain.Selection(i), "Font", oFont)
        End With

      End If
    Next
  End Sub

  Private Sub SetFontSize()
    Dim i As Integer
    Dim oFont As Font
    Dim dSize As Single

    If ardMain.Selection.Count = 0 Then Return

    ' The size is converted once, before the loop. A conversion error therefore stops the method
    ' before any control is changed.
    dSize = CSng(_cboFontSize.Text)

    ' Keeps each control's font name and style and replaces only the size. For example, 12 pt
    ' italic Arial set to 14 becomes 14 pt italic Arial.
    For i = 0 To ardMain.Selection.Count - 1
      If TypeOf ardMain.Selection(i) Is TextBox Then
        With CType(ardMain.Selection(i), TextBox)
          oFont = FontCreate(.Font.Bold, .Font.Italic, .Font.Underline, .Font.Strikeout, .Font.Name, dSize)
          AssignPropertyValue(ardMain.Selection(i), "Font", oFont)
        End With

      ElseIf TypeOf ardMain.Selection(i) Is Label Then
        With CType(ardMain.Selection(i), Label)
          oFont = FontCreate(.Font.Bold, .Font.Italic, .Font.Underline, .Font.Strikeout, .Font.Name, dSize)
          AssignPropertyValue(ardMain.Selection(i), "Font", oFont)
        End With

      End If
    Next
  End Sub

#End Region    'Format Font Name, Size and Zoom

#Region "Format Colors"

  ''' <summary>
  ''' The back colour is set only on TextBox, Label, Shape, Picture and Barcode items. Any other
  ''' selected item is skipped.
  ''' </summary>
  Private Sub MenuFormat_SetBackColor(ByVal objs As ActiveReports.Design.Selection, ByVal newcolor As Color)
    Dim i As Integer

    If objs.Count = 0 Then Return

    For i = 0 To objs.Count - 1
      If TypeOf (objs(i)) Is TextBox Then
        AssignPropertyValue(objs(i), "BackColor", newcolor)
      ElseIf TypeOf (objs(i)) Is Label Then
        AssignPropertyValue(objs(i), "BackColor", newcolor)
      ElseIf TypeOf (objs(i)) Is Shape Then
        AssignPropertyValue(objs(i), "BackColor", newcolor)
      ElseIf TypeOf (objs(i)) Is Picture Then
        AssignPropertyValue(objs(i), "BackColor", newcolor)
      ElseIf TypeOf (objs(i)) Is Barcode Then
        AssignPropertyValue(objs(i), "BackColor", newcolor)
      End If
    Next
  End Sub

  ''' <summary>
  ''' The fore colour is set only on Label, TextBox and Barcode items.
  ''' </summary>
  Private Sub MenuFormat_SetForeColor(ByVal objs As ActiveReports.Design.Selection, ByVal newcolor As Color)
    Dim i As Integer

    If objs.Count = 0 Then Return

    For i = 0 To objs.Count - 1
      If TypeOf (objs(i)) Is Label Then
        AssignPropertyValue(objs(i), "ForeColor", newcolor)
      ElseIf TypeOf (objs(i)) Is TextBox Then
        AssignPropertyValue(objs(i), "ForeColor", newcolor)
      ElseIf TypeOf (objs(i)) Is Barcode Then
        AssignPropertyValue(objs(i), "ForeColor", newcolor)
      End If
    Next
  End Sub

  ''' <summary>
  ''' The line colour applies only to Line controls. Shapes and text controls are ignored.
  ''' </summary>
  Private Sub MenuFormat_SetLineColor(ByVal objs As ActiveReports.Design.Selection, ByVal newcolor As Color)
    Dim i As Integer

    If objs.Count = 0 Then Return

    For i = 0 To objs.Count - 1
      If TypeOf (objs(i)) Is ActiveReports.Line Then
        AssignPropertyValue(objs(i), "LineColor", newcolor)
      End If
    Next
  End Sub

#End Region    'Format Colors

#Region "Format Line Style"

  Private Sub Menu_FormatLineStyle(ByVal strToolKey As String)
    Dim i As Integer
    Dim eNewLineStyle As DataDynamics.ActiveReports.LineStyle

    ' Returns before the key is mapped when nothing is selected.
    If ardMain.Selection.Count = 0 Then Return

    ' Turns the tool key into the matching ActiveReports LineStyle value. The loop below then
    ' applies it to Line controls only.
    Select Case strToolKey
      Case ToolsFormatLineStyles.Transparent.ToString()
        eNewLineStyle = DataDynamics.ActiveReports.LineStyle.Transparent
      Case ToolsFormatLineStyles.Solid.ToString()
        eNewLineStyle = DataDynamics.ActiveReports.LineStyle.Solid
      Case ToolsFormatLineStyles.Dash.ToString()
        eNewLineStyle = DataDynamics.ActiveReports.LineStyle.Dash
      Case ToolsFormatLineStyles.Dot.ToString()
        eNewLineStyle = DataDynamics.ActiveReports.LineStyle.Dot
      Case ToolsFormatLineStyles.DashDot.ToString()
        eNewLineStyle = DataDynamics.ActiveReports.LineStyle.DashDot
      Case ToolsFormatLineStyles.DashDotDot.ToString()
        eNewLineStyle = DataDynamics.ActiveReports.LineStyle.DashDotDot
    End Select

    For i = 0 To ardMain.Selection.Count - 1
      If TypeOf (ardMain.Selection(i)) Is DataDynamics.ActiveReports.Line Then
        AssignPropertyValue(ardMain.Selection(i), "LineStyle", eNewLineStyle)
      End If
    Next
  End Sub
#End Region    'Format Line Style


#End Region    'Format Menu

#Region "Align Menu"

  ''' <summary>
  ''' Most keys map straight to designer actions on the selection. SectionAlignCenter and
  ''' SectionAlignMiddle use the designer's horizontal and vertical centring. The left, right, top
  ''' and bottom section alignments and the lock toggle are handled by the form's own MenuAlign
  ''' methods instead.
  ''' </summary>
  Private Sub Menu_Align(ByVal strToolKey As String)
    Select Case strToolKey
      Case ToolsAlign.BringToFront.ToString
        Call ardMain.ExecuteAction(ActiveReports.design.DesignerAction.BringToFront)

      Case ToolsAlign.SendToBack.ToString
        Call ardMain.ExecuteAction(ActiveReports.design.DesignerAction.SendToBack)

      Case ToolsAlign.AlignLefts.ToString
        Call ardMain.ExecuteAction(ActiveReports.design.DesignerAction.AlignLefts)

      Case ToolsAlign.AlignCenters.ToString
        Call ardMain.ExecuteAction(ActiveReports.design.DesignerAction.AlignCenters)

      Case ToolsAlign.AlignRights.ToString
        Call ardMain.ExecuteAction(ActiveReports.design.DesignerAction.AlignRights)

      Case ToolsAlign.AlignTops.ToString
        Call ardMain.ExecuteAction(ActiveReports.design.DesignerAction.AlignTops)

      Case ToolsAlign.AlignMiddles.ToString
        Call ardMain.ExecuteAction(ActiveReports.design.DesignerAction.AlignMiddles)

      Case ToolsAlign.AlignBottoms.ToString
        Call ardMain.ExecuteAction(ActiveReports.design.DesignerAction.AlignBottoms)

      Case ToolsAlign.AlignToGrid.ToString
        Call ardMain.ExecuteAction(ActiveReports.design.DesignerAction.AlignToGrid)

      Case ToolsAlign.SizeSameWidth.ToString
        Call ardMain.ExecuteAction(ActiveReports.design.DesignerAction.SameWidth)

      Case ToolsAlign.SizeSameHeight.ToString
        Call ardMain.ExecuteAction(ActiveReports.design.DesignerAction.SameHeight)

      Case ToolsAlign.SizeSameBoth.ToString
        Call ardMain.ExecuteAction(ActiveReports.design.DesignerAction.SameSize)

      Case ToolsAlign.HorizSpaceDecrease.ToString
        Call ardMain.ExecuteAction(ActiveReports.design.DesignerAction.HorizSpaceDecrease)

      Case ToolsAlign.HorizSpaceEqual.ToString
        Call ardMain.ExecuteAction(ActiveReports.design.DesignerAction.HorizSpaceEqual)

      Case ToolsAlign.HorizSpaceIncrease.ToString
        Call ardMain.ExecuteAction(ActiveReports.design.DesignerAction.HorizSpaceIncrease)

      Case ToolsAlign.HorizSpaceRemove.ToString
        Call ardMain.ExecuteAction(ActiveReports.design.DesignerAction.HorizSpaceRemove)

      Case ToolsAlign.VertSpaceDecrease.ToString
        Call ardMain.ExecuteAction(ActiveReports.design.DesignerAction.VertSpaceDecrease)

      Case ToolsAlign.VertSpaceEqual.ToString
        Call ardMain.ExecuteAction(ActiveReports.design.DesignerAction.VertSpaceEqual)

      Case ToolsAlign.VertSpaceRemove.ToString
        Call ardMain.ExecuteAction(ActiveReports.design.DesignerAction.VertSpaceRemove)

      Case ToolsAlign.VertSpaceIncrease.ToString
        Call ardMain.ExecuteAction(ActiveReports.design.DesignerAction.VertSpaceIncrease)

      Case ToolsAlign.SectionAlignCenter.ToString
        Call ardMain.ExecuteAction(ActiveReports.design.DesignerAction.AlignCenterHoriz)

      Case ToolsAlign.SectionAlignMiddle.ToString
        Call ardMain.ExecuteAction(ActiveReports.design.DesignerAction.AlignCenterVert)

      Case ToolsAlign.SectionAlignLeft.ToString
        MenuAlign_ControlsToLeft()

      Case ToolsAlign.SectionAlignRight.ToString
        MenuAlign_ControlsToRight()

      Case ToolsAlign.SectionAlignTop.ToString
        MenuAlign_ControlsToTop()

      Case ToolsAlign.SectionAlignBottom.ToString
        MenuAlign_ControlsToBottom()

      Case ToolsAlign.LockControls.ToString
        MenuAlign_ToggleLock()

    End Select
  End Sub

#End Region    'Align Menu

#Region "Report Menu"

  ''' <summary>
  ''' Finds the rightmost control edge across all sections, asks whether font sizes should change
  ''' too, and then scales the fields by PrintWidth divided by that edge. For example, a PrintWidth
  ''' of 7.5 and a rightmost edge of 10 gives a ratio of 0.75. Yes also adjusts fonts, No adjusts
  ''' sizes only, and Cancel stops before anything is changed.
  ''' </summary>
  Private Sub MenuReport_FitToPage()
    Dim iSect As Integer
    Dim iCtl As Integer
    Dim ctl As ActiveReports.ARControl
    Dim dMaxControlRight As Single
    Dim dAdjustRatio As Single
    Dim dcResult As DialogResult

    ' Layout-changed handling is off while fields are resized. The Finally block turns it back on
    ' after a cancel, an error or a normal finish.
    _AllowDesignerLayoutChangedEvent = False

    Try
      For iSect = 0 To ardMain.Report.Sections.Count - 1
        For iCtl = 0 To ardMain.Report.Sections(iSect).Controls.Count - 1
          ctl = ardMain.Report.Sections(iSect).Controls(iCtl)
          ' dMaxControlRight starts at 0 and grows to the largest Left + Width found in any
          ' section.
          If ctl.Left + ctl.Width > dMaxControlRight Then dMaxControlRight = ctl.Left + ctl.Width
        Next
      Next

      dcResult = MessageBox.Show("Adjust Font Size?", "Adjust Font Size?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
      If dcResult = DialogResult.Cancel Then Return

      dAdjustRatio = ardMain.Report.PrintWidth / dMaxControlRight
      MenuAlign_FitToPage_FieldSizeAdjust(dAdjustRatio, dcResult = Windows.Forms.DialogResult.Yes)

    Catch exCurr As Exception
      Call LogError(exCurr, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    Finally
      _AllowDesignerLayoutChangedEvent = True
    End Try
  End Sub


#End Region    'Report Menu

End Class
