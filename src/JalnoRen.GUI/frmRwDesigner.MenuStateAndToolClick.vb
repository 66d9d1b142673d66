' Keeps the report designer's toolbar buttons and property grid in step with the controls selected
' in ardMain, and routes toolbar clicks to per-category menu handlers. GetActionFromKey turns a
' toolbar key into a designer action. SelectChangePropGridMenus clears the font, alignment and
' line-style buttons, asks CommonFontPropsFind and CommonLineStyleFind which values every selected
' control shares, checks the matching buttons, and points arPropertyGrid at wrapper objects for
' the selection. While it runs, _FontButtonClicked and _LineStyleButtonClicked are raised, and
' barMenu_ToolClick returns at once while either flag or _ToolboxButtonClicked is set, so button
' changes made during a refresh do not re-run the menu handlers. Dragging a leaf node from one of
' the field trees starts a copy drag carrying a "Parent.Child" name.
Imports System.Diagnostics.CodeAnalysis
Imports System.Globalization
Imports System.Reflection
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Design
Imports Infragistics.Shared
Imports Infragistics.Win.UltraWinTree
Imports SasBaseClasses
Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class frmRwDesigner
  Inherits SasBaseForm
  Implements IMessageFilter

#Region "Instance Variables"
#End Region 'Instance Variables   

#Region "Functions"

  ''' <summary>
  ''' Maps a toolbar key string to a designer action by comparing it with enum member names, so key
  ''' "AlignLefts" matches ToolsAlign.AlignLefts.ToString and yields HAlignLefts; several keys can
  ''' share one action, and a key matching no case returns the initial Nothing value, which is the
  ''' type's default.
  ''' </summary>
  Private Function GetActionFromKey(ByVal strButtonKey As String) As DataDynamics.ActiveReports.Design.DesignerAction
    Dim action As DataDynamics.ActiveReports.Design.DesignerAction
    action = Nothing
    Select Case strButtonKey
      Case ToolsView.Grid.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.GridToggle
      Case ToolsFormat.FontName.ToString, ToolsFormat.FontSize.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.FontName
      Case ToolsFormat.Bold.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.Bold
      Case ToolsFormat.Italic.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.Italic
      Case ToolsFormat.Underline.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.Underline
      Case ToolsFormat.FontSettings.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.Bold
      Case ToolsFormat.AlignLeft.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.AlignLeft
      Case ToolsFormat.AlignCenter.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.AlignCenter
      Case ToolsFormat.AlignRight.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.AlignRight
      Case ToolsFormat.AlignJustify.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.AlignJustify
      Case ToolsFormat.BackColor.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.BackColor
      Case ToolsFormat.ForeColor.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.ForeColor
      Case ToolsFormat.LineColor.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.LineColor
      ' The LineStyle submenu key and every individual style key give the same LineStyle action,
      ' so the action alone does not say which style was picked.
      Case ToolsFormatSubMenus.LineStyle.ToString, ToolsFormatLineStyles.Transparent.ToString, _
           ToolsFormatLineStyles.Dash.ToString, ToolsFormatLineStyles.DashDot.ToString, ToolsFormatLineStyles.DashDotDot.ToString, _
           ToolsFormatLineStyles.Dot.ToString, ToolsFormatLineStyles.Solid.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.LineStyle
      Case ToolsFormat.Border.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.Borders
        'Alignment
      Case ToolsAlign.AlignToGrid.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.SnapToGrid
      Case ToolsAlign.AlignLefts.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.HAlignLefts
      Case ToolsAlign.AlignMiddles.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.VAlignMiddles
      Case ToolsAlign.AlignRights.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.HAlignRights
      Case ToolsAlign.AlignTops.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.VAlignTops
      Case ToolsAlign.AlignCenters.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.HAlignMiddles
      Case ToolsAlign.AlignBottoms.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.VAlignBottoms
      Case ToolsAlign.SizeSameWidth.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.SameWidth
      Case ToolsAlign.SizeSameHeight.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.SameHeight
      Case ToolsAlign.SizeSameBoth.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.SameSize
      Case ToolsAlign.HorizSpaceEqual.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.HorSpaceEqual
      Case ToolsAlign.HorizSpaceIncrease.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.HorSpaceIncrease
      Case ToolsAlign.HorizSpaceDecrease.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.HorSpaceDecrease
      Case ToolsAlign.HorizSpaceRemove.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.HorSpaceRemove
      Case ToolsAlign.VertSpaceEqual.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.VertSpaceEqual
      Case ToolsAlign.VertSpaceIncrease.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.VertSpaceIncrease
      Case ToolsAlign.VertSpaceDecrease.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.VertSpaceDecrease
      Case ToolsAlign.VertSpaceRemove.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.VertSpaceRemove
      Case ToolsAlign.SectionAlignCenter.ToString, ToolsAlign.SectionAlignLeft.ToString, ToolsAlign.SectionAlignRight.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.HAlignCenters
      Case ToolsAlign.SectionAlignMiddle.ToString, ToolsAlign.SectionAlignTop.ToString, ToolsAlign.SectionAlignBottom.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.VAlignCenters
      Case ToolsAlign.BringToFront.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.BringToFront
      Case ToolsAlign.SendToBack.ToString
        action = Global.DataDynamics.ActiveReports.Design.DesignerAction.SendToBack
    End Select
    Return action
  End Function

  ''' <summary>
  ''' Rebuilds button states and the property grid from ardMain.Selection: an empty selection clears
  ''' the grid, several controls get shared values plus a multi-object grid, and a single control
  ''' gets its own wrapper plus barcode category expansion.
  ''' </summary>
  Private Sub SelectChangePropGridMenus()
    Try
      ' Returning here still passes through Finally, which lowers all three flags.
      If FormIsClosing Then Return

      ' Empty strings mean "no shared value"; the finders below overwrite only the values that
      ' every contributing control agrees on.
      Dim strName As String = ""
      Dim strSize As String = ""
      Dim strBold As String = ""
      Dim strItalic As String = ""
      Dim strUnderline As String = ""
      Dim strAlign As String = ""
      Dim strLineStyle As String = ""

      ' Raised before any button is touched, so ToolClick events fired by the resets and checks
      ' below are ignored by barMenu_ToolClick.
      _SelectingObject = True
      _FontButtonClicked = True
      _LineStyleButtonClicked = True


      'Start over and turn all buttons off
      ResetFontButtons()
      ResetFontAlignButtons()
      ResetLineStyleButtons()

      'If none selected clear grid and stop.
      'This will only occur on a Ctrl+A>Del or after PageBreak which auto deselects
      If ardMain.Selection.Count = 0 Then
        ' Leaving through Exit Sub still runs Finally, so the flags are lowered on this path too.
        arPropertyGrid.SelectedObject = Nothing
        Exit Sub
      End If

      ' Only TextBox and Label controls supply font values and only Line controls supply a line
      ' style, so other selected control types are ignored by both finders.
      CommonFontPropsFind(strName, strSize, strBold, strItalic, strUnderline, strAlign)
      CommonLineStyleFind(strLineStyle)

      'If more than 1 selected
      If ardMain.Selection.Count > 1 Then
        ' Called without the empty-string guards used for a single control, so when names or sizes
        ' differ the font name and size boxes are set to empty text, while unmatched bold, italic,
        ' underline or alignment leave their buttons unchecked.
        CommonFontPropsToMenu(strName, strSize, strBold, strItalic, strUnderline, strAlign)
        CommonLineStyleToMenu(strLineStyle)

        'Add Wrapper Class
        WrapSelectedControls()

        ' Leaving here keeps the single-control branch below from replacing the multi-object grid
        ' with the first control's wrapper.
        Exit Sub
      End If

      'Define object and add wrapper class
      If ardMain.Selection.Count <> 0 Then
        'Put common menu states
        If strName <> "" Then CommonFontPropsToMenu(strName, strSize, strBold, strItalic, strUnderline, strAlign)

        'Put common line state on menu
        If strLineStyle <> "" Then CommonLineStyleToMenu(strLineStyle)

        'Add Wrapper Class
        arPropertyGrid.SelectedObject = WrapperClass(ardMain.Selection(0))

        'Display barcode categories correctly
        ToggleBarcodeCategories(ardMain.Selection(0))
      End If


      Exit Sub
    Catch ex As Exception
      ' The exception is logged and not rethrown, so buttons may be only partly set, but Finally
      ' still lowers the flags.
      LogError(ex, MethodInfo.GetCurrentMethod.Name, "")
    Finally
      ' Lowering the flags at the end lets later real clicks reach barMenu_ToolClick again.
      _LineStyleButtonClicked = False 'allow for a click
      _FontButtonClicked = False
      _SelectingObject = False
    End Try
  End Sub

  ''' <summary>
  ''' Acts only on Barcode objects: all four style categories are collapsed first, then the one
  ''' matching the current style is expanded, so at most the category for that style stays open.
  ''' </summary>
  Private Sub ToggleBarcodeCategories(ByVal obj As Object)
    Try
      If TypeOf (obj) Is DataDynamics.ActiveReports.Barcode = False Then Exit Sub

      Dim bc As DataDynamics.ActiveReports.Barcode = CType(obj, DataDynamics.ActiveReports.Barcode)

      ToggleBarcodeCategory("StyleCode128", False)
      ToggleBarcodeCategory("StyleCode49", False)
      ToggleBarcodeCategory("StylePDF417", False)
      ToggleBarcodeCategory("StyleQRCode", False)

      Select Case bc.Style
        Case BarCodeStyle.Code49
          ToggleBarcodeCategory("StyleCode49", True)
        Case BarCodeStyle.PDF417
          ToggleBarcodeCategory("StylePDF417", True)
        Case BarCodeStyle.QRCode
          ToggleBarcodeCategory("StyleQRCode", True)
      End Select

      ' Code 128 variants are recognised by "128" in the style's enum name rather than one case,
      ' e.g. a name like "Code128A" gives IndexOf("128") = 4, which is above -1.
      If (bc.Style.ToString.IndexOf("128") > -1) Then
        ToggleBarcodeCategory("StyleCode128", True)
      End If
    Catch ex As Exception

    End Try
  End Sub

  ''' <summary>
  ''' Walks Parent links from the selected grid item up to the root, then looks the category up by
  ''' name among the root's children; if nothing is selected or no category has that name, the
  ''' resulting error is caught and the grid is left as it was.
  ''' </summary>
  Private Sub ToggleBarcodeCategory(ByVal strCategory As String, ByVal bExpand As Boolean)
    Try
      Dim gi As GridItem
      gi = arPropertyGrid.SelectedGridItem
      Do Until gi.Parent Is Nothing
        gi = gi.Parent
      Loop

      gi.GridItems(strCategory).Expanded = bExpand
    Catch ex As Exception

    End Try
  End Sub

  ''' <summary>
  ''' The array's upper bound of Count - 1 gives one slot per selected control in selection order;
  ''' with SelectedObjects the PropertyGrid shows only the properties the wrapped objects have in
  ''' common.
  ''' </summary>
  Private Sub WrapSelectedControls()
    Dim i As Integer

    Dim o(ardMain.Selection.Count - 1) As Object
    For i = 0 To ardMain.Selection.Count - 1
      o(i) = WrapperClass(ardMain.Selection(i))
    Next

    arPropertyGrid.SelectedObjects = o
  End Sub

  ''' <summary>
  ''' Only ever checks buttons and never unchecks them, so it depends on the Reset calls in
  ''' SelectChangePropGridMenus having cleared them first.
  ''' </summary>
  Private Sub CommonFontPropsToMenu(ByVal strName As String, ByVal strSize As String, _
    ByVal strBold As String, ByVal strItalic As String, ByVal strUnderline As String, _
    ByVal strAlign As String)

    'font name
    CType(_cboFontName, TextBoxTool).Text = strName

    'font size
    If EVDEREL.EVDERELStrings.IsNumeric(strSize) Then
      ' CInt rounds half to even, so a size of "10.5" shows as 10 and "11.5" as 12.
      strSize = CStr(CInt(strSize))
    End If
    CType(_cboFontSize, TextBoxTool).Text = strSize

    'bold
    If strBold = "True" Then
      ' Compared with "True" because the finder stores Boolean.ToString, which yields "True" or
      ' "False".
      _btFontBold.Checked = True
    End If

    'italic
    If strItalic = "True" Then
      _btFontItalic.Checked = True
    End If

    'underline
    If strUnderline = "True" Then
      _btFontUnderline.Checked = True
    End If

    'font alignment
    If strAlign <> "" Then
      ' The tool key is "Align" plus the alignment enum name, e.g. Left gives "AlignLeft", and a
      ' StateButtonTool with that key must exist under _btFontAlign.
      DirectCast(_btFontAlign.Tools("Align" & strAlign), StateButtonTool).Checked = True
    End If
  End Sub

  ''' <summary>
  ''' The first TextBox or Label becomes the reference, and each later one clears the match flag of
  ''' any property that differs; e.g. Arial 10 bold and Arial 12 bold give name "Arial" and bold
  ''' "True" while size keeps the caller's empty value.
  ''' </summary>
  Private Sub CommonFontPropsFind(ByRef strName As String, ByRef strSize As String, _
    ByRef strBold As String, ByRef strItalic As String, ByRef strUnderline As String, _
    ByRef strAlign As String)
    'Start over
    Dim strOldName As String = Nothing
    Dim strOldSize As String = Nothing
    Dim strOldBold As String = Nothing
    Dim strOldItalic As String = Nothing
    Dim strOldUnderline As String = Nothing
    Dim strOldAlign As String = Nothing

    Dim bMatchName As Boolean = True
    Dim bMatchSize As Boolean = True
    Dim bMatchBold As Boolean = True
    Dim bMatchItalic As Boolean = True
    Dim bMatchUnderline As Boolean = True
    Dim bMatchAlign As Boolean = True

    Dim i As Integer
    For i = 0 To (ardMain.Selection.Count - 1)
      Dim strCurrName As String = ""
      Dim strCurrSize As String = ""
      Dim strCurrBold As String = ""
      Dim strCurrItalic As String = ""
      Dim strCurrUnderline As String = ""
      Dim strCurrAlign As String = ""

      If TypeOf (ardMain.Selection(i)) Is DataDynamics.ActiveReports.TextBox Then
        Dim tb As DataDynamics.ActiveReports.TextBox = CType(ardMain.Selection(i), DataDynamics.ActiveReports.TextBox)
        With tb
          strCurrName = .Font.Name
          ' Size text is compared as a string, so it is formatted with the current culture for
          ' every control to keep the comparisons consistent.
          strCurrSize = .Font.Size.ToString(CultureInfo.CurrentCulture)
          strCurrBold = .Font.Bold.ToString
          strCurrItalic = .Font.Italic.ToString
          strCurrUnderline = .Font.Underline.ToString
          strCurrAlign = .Alignment.ToString
        End With
      ElseIf TypeOf (ardMain.Selection(i)) Is DataDynamics.ActiveReports.Label Then
        Dim lbl As DataDynamics.ActiveReports.Label = CType(ardMain.Selection(i), DataDynamics.ActiveReports.Label)
        With lbl
          strCurrName = .Font.Name
          strCurrSize = .Font.Size.ToString(CultureInfo.CurrentCulture)
          strCurrBold = .Font.Bold.ToString
          strCurrItalic = .Font.Italic.ToString
          strCurrUnderline = .Font.Underline.ToString
          strCurrAlign = .Alignment.ToString
        End With
      End If

      ' Controls of other types leave strCurrName empty and are skipped, so they neither set the
      ' reference nor break a match.
      If strCurrName <> "" Then
        ' strOldName starts as Nothing, and in VB Nothing = "" is True, so the first contributing
        ' control takes this branch.
        If strOldName = "" Then
          'First time
          strOldName = strCurrName
          strOldSize = strCurrSize
          strOldBold = strCurrBold
          strOldItalic = strCurrItalic
          strOldUnderline = strCurrUnderline
          strOldAlign = strCurrAlign
        Else
          'Every and all other times
          If strCurrName <> strOldName Then
            bMatchName = False
          End If
          If strCurrSize <> strOldSize Then
            bMatchSize = False
          End If
          If strCurrBold <> strOldBold Then
            bMatchBold = False
          End If
          If strCurrItalic <> strOldItalic Then
            bMatchItalic = False
          End If
          If strCurrUnderline <> strOldUnderline Then
            bMatchUnderline = False
          End If
          If strCurrAlign <> strOldAlign Then
            bMatchAlign = False
          End If
        End If
      End If
    Next

    'if not like others, don't change the menu state
    If strOldName <> "" Then
      'Define the common font props found
      If bMatchName Then strName = strOldName
      If bMatchSize Then strSize = strOldSize
      If bMatchBold Then strBold = strOldBold
      If bMatchItalic Then strItalic = strOldItalic
      If bMatchUnderline Then strUnderline = strOldUnderline
      If bMatchAlign Then strAlign = strOldAlign
    End If
  End Sub

  ''' <summary>
  ''' Uses the same reference-and-compare scheme as CommonFontPropsFind, but only for Line controls;
  ''' if none are selected, strLineStyle keeps the caller's value.
  ''' </summary>
  Private Sub CommonLineStyleFind(ByRef strLineStyle As String)
    'Start over and turn all buttons off
    Dim strOldLineStyle As String = Nothing

    Dim bMatchLineStyle As Boolean = True

    Dim i As Integer
    For i = 0 To (ardMain.Selection.Count - 1)
      Dim strCurrLineStyle As String = ""

      If TypeOf (ardMain.Selection(i)) Is DataDynamics.ActiveReports.Line Then
        Dim ar As DataDynamics.ActiveReports.Line = CType(ardMain.Selection(i), DataDynamics.ActiveReports.Line)

        strCurrLineStyle = ar.LineStyle.ToString

      End If

      If strCurrLineStyle <> "" Then
        If strOldLineStyle = "" Then
          'First time
          strOldLineStyle = strCurrLineStyle
        ElseIf strCurrLineStyle <> strOldLineStyle Then
          bMatchLineStyle = False
        End If
      End If
    Next

    'if not like others, don't change the menu state
    If strOldLineStyle <> "" Then
      'Define the common line style found
      If bMatchLineStyle Then strLineStyle = strOldLineStyle
    End If
  End Sub

  Private Sub CommonLineStyleToMenu(ByVal strLineStyle As String)
    'line style
    If strLineStyle <> "" Then
      ' The button key is the line style's enum name, so _btLineStyle needs a StateButtonTool
      ' keyed by each possible style name.
      DirectCast(_btLineStyle.Tools(strLineStyle), StateButtonTool).Checked = True
    End If
  End Sub

  ''' <summary>
  ''' Starts a copy drag only for a leaf node that has a parent, i.e. an item under a category
  ''' rather than the category itself.
  ''' </summary>
  Private Sub TreeMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles trParameters.MouseDown, trFields.MouseDown, trSystemFields.MouseDown, trFormulas.MouseDown
    Dim node As UltraTreeNode
    node = CType(sender, SuTreeView).GetMouseNode

    'Requires not null and at most level under the parent.
    If node Is Nothing Then Exit Sub
    If node.HasNodes Then Exit Sub
    If node.Parent Is Nothing Then Exit Sub

    Dim obj As New ArrayList
    ' Parentheses and colons in the item text become underscores, e.g. parent "Fields" and item
    ' "Amount(USD)" give "Fields.Amount_USD_".
    obj.Add(node.Parent.Text & "." & node.Text.Replace("(", "_").Replace(")", "_").Replace(":", "_"))
    ' The ArrayList is stored under a custom format name, so a drop target can read it only by
    ' asking for that same format string.
    Dim data As New DataObject("{FCED4213-77BB-42ec-8358-0482CEDDA500}", obj)
    CType(sender, Control).DoDragDrop(data, DragDropEffects.Copy)
  End Sub
  ''' <summary>
  ''' These early exits happen before the cursor change and Try, so Finally does not run for a click
  ''' ignored during a refresh or toolbox action.
  ''' </summary>
  Private Sub barMenu_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles barMenu.ToolClick
    'toolboxlock work around
    If _ToolboxButtonClicked Then Exit Sub

    'fontdialog font choose work around. Since fontdialog sends flag as cancled. It will 
    'never change the font on the report
    If _FontButtonClicked Then Exit Sub

    'LineStyle fix
    If _LineStyleButtonClicked Then Exit Sub

    'Turn cursor into an hour class
    CursorState(True)

    Try
      ' Dispatches on the tool's category compared with ToolbarCategories names and passes the
      ' tool key on; an unknown category runs no handler, but the refresh below still runs.
      Select Case e.Tool.SharedProps.Category
        Case ToolbarCategories.File.ToString
          Menu_File(e.Tool.Key)
        Case ToolbarCategories.Report.ToString
          Menu_Report(e.Tool.Key)
        Case ToolbarCategories.Edit.ToString
          Menu_Edit(e.Tool.Key)
        Case ToolbarCategories.Maintenance.ToString
          Menu_Maintenance(e.Tool.Key)
        Case ToolbarCategories.View.ToString
          Menu_View(e.Tool.Key)
        Case ToolbarCategories.ViewToolbars.ToString
          Menu_ViewToolbars(e.Tool.Key)
        Case ToolbarCategories.Help.ToString
          Menu_Help(e.Tool.Key)
        Case ToolbarCategories.Insert.ToString
          Menu_Insert(e.Tool.Key)
        Case ToolbarCategories.SpecialFields.ToString
          Menu_InsertSpecialFields(e.Tool.Key)
        Case ToolbarCategories.Format.ToString
          Menu_Format(e.Tool.Key)
        Case ToolbarCategories.Debug.ToString
          Menu_Debug(e.Tool.Key)
        Case ToolbarCategories.LineStyle.ToString
          Menu_FormatLineStyle(e.Tool.Key)
        Case ToolbarCategories.Align.ToString
          Menu_Align(e.Tool.Key)
      End Select
      ' Refreshes buttons and grid after any handler, since the handler may have changed the
      ' selection or its properties.
      SelectChangePropGridMenus()
      Exit Sub
    Catch ex As Exception
      LogError(ex, MethodInfo.GetCurrentMethod.Name, "")
    Finally
      CursorState(False)
      ' Reset in Finally so these two fields are restored whatever the category and whether or not
      ' the handler threw.
      _AllowDesignerLayoutChangedEvent = True
      _controlPasted = False
    End Try
  End Sub

#End Region 'Functions

#Region "Properties"
#End Region 'Properties

End Class
