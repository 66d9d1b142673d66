' Loads per-user screen preference rows through the business layer and applies them to a parent
' control's fields, a grid's columns or a tab control's tabs, setting their order, visibility, tab
' index, column layout and which grid columns repeat. ScreenPreferencesSet gathers the current
' controls or grid columns into a dsScreenPreferences dataset and shows frmSuSetScreenPreferences
' modally. It then calls the matching ScreenPreferencesSetupScreen overload, which fetches the
' rows again, sorts them by field sequence and ends with the overridable ScreenSetupComplete hook.
' The menu bar part records which toolbars exist and the save tools' starting visibility, so
' ShowSaveTools can later hide and restore only tools that began visible. ValidateControl routes
' validation to the control that owns the input.
Option Compare Text
Option Explicit On
Imports System.Windows.Forms
Imports Infragistics
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinStatusBar
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Shared
Imports EVDEREL.EVDERELMisc
Imports EVDEREL.EVDEREL.EVDERELFind
Imports EVDEREL.EVDERELStrings
Imports EVDEREL.EVDERELScreens
Imports EVDEREL
Imports JalnoRen.SasControls
Imports JalnoRen.SasDatabase
Imports NortaNix.SU.Log
Imports JalnoRen.Interfaces
Imports NortaNix


Partial Public Class frmMaint
		Inherits SasBaseClasses.SasBaseForm


	'UPGRADE_NOTE: ShowSearchBar was upgraded to bolShowSearchBar. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'


#Region "Screen Preferences"

    ''' <summary>The screen and its grid with no column offset or row limit, as header fields.</summary>
    Protected Function ScreenPreferencesSetupScreen(ByVal ParentControl As Control, ByVal suGrid1 As SuGrid) As Boolean
        ' Zero offset and zero row limit mean controls keep their own Left and are only restacked
        ' vertically, never wrapped into a second column.
        Return ScreenPreferencesSetupScreen(ParentControl, suGrid1, 0, 0, True)
    End Function
    ''' <summary>
    ''' Returns True only when preference rows came back and were applied, and only then marks the
    ''' grid as having preferences set. When MaxRows is positive, visible controls are stacked into
    ''' columns of at most MaxRows each, and each new column starts ColumnOffset pixels right of the
    ''' rightmost edge reached so far.
    ''' </summary>
    Protected Overridable Function ScreenPreferencesSetupScreen(ByVal ParentControl As Control, ByVal suGrid1 As SuGrid, ByVal ColumnOffset As Integer, ByVal MaxRows As Integer, ByVal Header As Boolean) As Boolean
        Try
            Dim bolScreenPrefsSet As Boolean = False
            ' Rows are fetched on every call, using parameters built for this Header flag; with no
            ' rows nothing on the screen is changed and False is returned.
            Dim ds As DataSet = BusLayer.GetDataSet(frmSuSetScreenPreferences.ProcedureSelect.ToString, ScreenPreferencesParameters(Header))
            Dim dv As New DataView
            Dim ctl As Control
            Dim intTopControlFieldSeq As Integer
            Dim intPosition As Integer
            Dim intFieldSeq As Integer
            Dim intTopPos As Integer
            Dim intLeft As Integer
            Dim intMostRight As Integer
            Dim intTopMostRight As Integer
            Dim intTopLeft As Integer
            Dim intGridVisiblePosition As Integer
            Dim bolDefaultSort As Boolean

            dv.Table = ds.Tables(0)
            If dv.Count > 0 Then
                Visible = True
                '	Loop through screen and assign field sequence to grid and save permissions if header fields
                intTopPos = 16 '<----Screen offset
                intLeft = 0
                ' 999 is a ceiling: the included control with the lowest field sequence supplies
                ' the starting Top and Left, and intTopLeft ends as the smallest tab index among
                ' included controls. For example, sequences 3 and 1 at tops 40 and 16 give a
                ' starting top of 16.
                intFieldSeq = 999
                intTopLeft = 999
                intGridVisiblePosition = 0
                '	Get default top position
                For Each ctl In ParentControl.Controls
                    If TypeOf ctl Is ISasControls AndAlso ScreenPreferencesControlInclude(CType(ctl, ISasControls)) Then
                        With CType(ctl, ISasControls)
                            If .FieldSequence < intFieldSeq Then
                                intTopPos = ctl.Top
                                intFieldSeq = .FieldSequence
                                intLeft = ctl.Left
                            End If
                            '	Get top ctl
                            If ctl.TabIndex < intTopLeft Then intTopLeft = ctl.TabIndex
                        End With
                    Else
                        ' The result is discarded here, so only side effects of an override of the
                        ' Control overload matter for non-ISasControls controls.
                        ScreenPreferencesControlInclude(ctl)
                    End If
                Next
                '	Get default sort from grid
                If Not suGrid1 Is Nothing Then
                    ' Preference-placed grid columns start one position after the hidden key
                    ' column, so a key column at position 0 puts the first placed column at
                    ' position 1.
                    intGridVisiblePosition = suGrid1.ColumnVisiblePositionGet(SuGrid.SpecialColumnKeys.HiddenKey.ToString) + 1
                End If
                intTopControlFieldSeq = 0
                intTopMostRight = intTopPos
                intMostRight = 0
                ' Cleared so that the first visible editable control in sequence order becomes the
                ' new TopControl.
                TopControl = Nothing

                '	Loop data view and set controls
                dv.Sort = SU.Fields.ScreenPreferences_FieldSequence.ToString
                For intPosition = 0 To dv.Count - 1
                    ' A field name with no matching control, or a control that is not
                    ' ISasControls, fails the TypeOf test below and the row is skipped.
                    ctl = GetControl(ParentControl, dv(intPosition).Row(SU.Fields.ScreenPreferences_FieldName.ToString).ToString)
                    If TypeOf ctl Is ISasControls Then
                        With CType(ctl, ISasControls)
                            .FieldSequence = CType(dv(intPosition).Row(SU.Fields.ScreenPreferences_FieldSequence.ToString), System.Int16)
                            ' Visibility comes from ScreenPreferencesControlVisible, which keeps
                            ' required controls visible even when the row marks them hidden.
                            .Hidden = Not ScreenPreferencesControlVisible(ctl, dv(intPosition).Row)
                            ctl.Visible = Not .Hidden
                            bolDefaultSort = BooleanValue(dv(intPosition).Row, SU.Fields.ScreenPreferences_DefaultSort.ToString)
                            If Not .Hidden Then
                                intTopControlFieldSeq += 1

                                '	Part about seeing the most right control.
                                If MaxRows > 0 AndAlso intTopControlFieldSeq > MaxRows Then
                                    intLeft = intMostRight + ColumnOffset
                                    intTopPos = intTopMostRight
                                    intTopControlFieldSeq = 1
                                End If
                                .Repeat = bolDefaultSort
                                ' Adding the smallest original tab index makes tab order follow
                                ' preference order while staying above any lower-indexed controls;
                                ' hidden controls keep their old tab index.
                                ctl.TabIndex = .FieldSequence + intTopLeft

                                ctl.Top = intTopPos

                                ' Left is only rewritten when wrapping is on; otherwise each
                                ' control keeps its designed Left.
                                If MaxRows > 0 Then ctl.Left = intLeft
                                intTopPos = intTopPos + ctl.Height
                                '	Set top control to focus
                                If TopControl Is Nothing And .Editable Then TopControl = ctl : ctl.Focus()
                                ' intMostRight tracks the widest right edge so the next wrapped
                                ' column starts past every control placed so far.
                                If ctl.Left + ctl.Width > intMostRight Then intMostRight = ctl.Left + ctl.Width
                            End If

                            '	Set up grid column location and visibility
                            If Not suGrid1 Is Nothing Then
                                ' Called for hidden controls too, so their grid columns are
                                ' hidden; intGridVisiblePosition is passed ByRef and advances only
                                ' for visible columns.
                                SetupGridColumn(.DataFieldName.ToString, intGridVisiblePosition, Not .Hidden, bolDefaultSort, suGrid1)
                            End If
                        End With
                    End If
                Next

                ' intTopPos is now the bottom of the last stacked column and intMostRight the
                ' rightmost edge, handed to the hook for sizing.
                ScreenSetupComplete(dv, intTopPos, intMostRight)
                bolScreenPrefsSet = True
            End If
            If Not suGrid1 Is Nothing And bolScreenPrefsSet Then suGrid1.PreferencesSet = True
            Return bolScreenPrefsSet
        Catch ex As Exception
            ' Any failure is logged and reported as False, which makes ScreenPreferencesSet call
            ' ScreenSetupCanceled.
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Visible when the row's Hidden flag is false or the control is Required, so a required field
    ''' can never be hidden; the cast assumes the caller passes an ISasControls control.
    ''' </summary>
    Protected Overridable Function ScreenPreferencesControlVisible(ByVal ctl As Control, ByVal drScrnPrefs As DataRow) As Boolean
        'If screen preferences not changed to make visible.  Then return visible property
        Return Not CType(drScrnPrefs(SU.Fields.ScreenPreferences_Hidden.ToString), Boolean) Or CType(ctl, ISasControls).Required
    End Function

    ''' <summary>
    ''' Grid-only variant: each row names a grid column, applied in field sequence starting at
    ''' intGridVisiblePosition. The position is ByVal here, so the caller's value is not advanced,
    ''' and columns missing from the grid are skipped by SetupGridColumn.
    ''' </summary>
    Protected Function ScreenPreferencesSetupScreen(ByVal suGrid1 As SuGrid, ByVal Header As Boolean, ByVal intGridVisiblePosition As Integer) As Boolean
        Try
            Dim bolScreenPrefsSet As Boolean = False
            Dim ds As DataSet = BusLayer.GetDataSet(frmSuSetScreenPreferences.ProcedureSelect.ToString, ScreenPreferencesParameters(Header))
            Dim dv As New DataView
            Dim i As Integer

            dv.Table = ds.Tables(0)
            If dv.Count > 0 Then
                Visible = True
                ' The grid is marked as set before columns are placed, and only when rows exist.
                suGrid1.PreferencesSet = True

                '	Set up grid column location and visibility
                '	Loop data view and set controls
                dv.Sort = SU.Fields.ScreenPreferences_FieldSequence.ToString
                For i = 0 To dv.Count - 1
                    SetupGridColumn(dv(i).Row(SU.Fields.ScreenPreferences_FieldName.ToString).ToString, intGridVisiblePosition, Not BooleanValue(dv(i).Row, SU.Fields.ScreenPreferences_Hidden.ToString), BooleanValue(dv(i).Row, SU.Fields.ScreenPreferences_DefaultSort.ToString), suGrid1)
                Next

                ' No controls are laid out, so the hook receives zero height and width.
                ScreenSetupComplete(dv, 0, 0)
                bolScreenPrefsSet = True
            End If
            Return bolScreenPrefsSet
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Tab variant, which uses the search procedure with Header False. Every tab is hidden first,
    ''' so tabs without a preference row stay hidden, and visible tabs are renumbered in sequence
    ''' order. For rows B (hidden), A and C, A gets index 0 and C index 1.
    ''' </summary>
    Protected Function ScreenPreferencesSetupScreen(ByVal TabControl As UltraTabControl) As Boolean
        Try
            Dim bolScreenPrefsSet As Boolean = False
            Dim ds As DataSet = BusLayer.GetDataSet(frmSuSetScreenPreferences.ProcedureSearch.ToString, ScreenPreferencesParameters(False))
            Dim dv As New DataView
            Dim tab As Infragistics.Win.UltraWinTabControl.UltraTab
            Dim intTabLocation As Integer
            Dim i As Integer

            dv.Table = ds.Tables(0)
            If dv.Count > 0 Then
                ' The whole tab control stays hidden while tabs are rebuilt and is shown again
                ' after the loop.
                TabControl.Visible = False
                For Each tab In TabControl.Tabs
                    tab.Visible = False
                Next
                '	Set up grid column location and visibility
                intTabLocation = 0
                '	Loop data view and set controls
                dv.Sort = SU.Fields.ScreenPreferences_FieldSequence.ToString
                For i = 0 To dv.Count - 1
                    tab = TabControl.Tabs(dv(i).Row(SU.Fields.ScreenPreferences_FieldName.ToString).ToString)
                    If Not CType(dv(i).Row(SU.Fields.ScreenPreferences_Hidden.ToString), Boolean) Then
                        tab.Visible = True
                        tab.VisibleIndex = intTabLocation
                        intTabLocation += 1
                    Else
                        tab.Visible = False
                    End If
                Next
                TabControl.Visible = True

                ScreenSetupComplete(dv, 0, 0)
                bolScreenPrefsSet = True
            End If
            Return bolScreenPrefsSet
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The field name is resolved to a column index; names with no column (index below zero) are
    ''' ignored. GridVisiblePosition is ByRef so the caller's counter advances with each visible
    ''' column.
    ''' </summary>
    Protected Overridable Sub SetupGridColumn(ByVal FieldName As String, ByRef GridVisiblePosition As Integer, ByVal Visible As Boolean, ByVal Repeat As Boolean, ByVal suGrid1 As SuGrid)
        Dim intGridColumnIndex As Integer = suGrid1.ColumnIndex(FieldName)

        If intGridColumnIndex >= 0 Then SetupGridColumn(GridVisiblePosition, Visible, Repeat, suGrid1, intGridColumnIndex)
    End Sub

    ''' <summary>
    ''' Band holds a column of the first band. Required columns are forced visible. Visible columns
    ''' take the next visible position, and those at positions up to SortColumns get an ascending
    ''' sort indicator. For example, with SortColumns 2 and a start of 1, positions 1 and 2 are
    ''' ascending and position 3 has none.
    ''' </summary>
    Protected Overridable Sub SetupGridColumn(ByRef GridVisiblePosition As Integer, ByVal Visible As Boolean, ByVal Repeat As Boolean, ByVal suGrid1 As SuGrid, ByVal intGridColumnIndex As Integer)
        Dim Band As UltraGridColumn = suGrid1.DisplayLayout.Bands(0).Columns(intGridColumnIndex)

        If Not Visible And ScreenPreferencesControlRequired(suGrid1.DisplayLayout.Bands(0).Columns(intGridColumnIndex)) Then Visible = True
        Band.Hidden = Not Visible
        ' Indicators are cleared when no sort columns are configured or the position is past them;
        ' a hidden column at an early position keeps whatever indicator it had.
        If suGrid1.SortColumns = 0 Or GridVisiblePosition > suGrid1.SortColumns Then Band.SortIndicator = SortIndicator.None
        If Visible Then
            Band.Header.VisiblePosition = GridVisiblePosition
            If GridVisiblePosition <= suGrid1.SortColumns AndAlso suGrid1.SortColumns > 0 Then Band.SortIndicator = SortIndicator.Ascending

            GridVisiblePosition += 1
            ' "UserHidden" tags columns hidden by preference; the tag is dropped once the column
            ' is shown again.
            If EVDERELStrings.ToString(Band.Tag) = "UserHidden" Then Band.Tag = Nothing
            ' Only captions without a space are passed through FriendlyName, so captions already
            ' containing a space are left unchanged.
            If Not Band.Header.Caption.Contains(" ") Then Band.Header.Caption = EVDERELStrings.FriendlyName(Band.Header.Caption)
        Else
            Band.Tag = "UserHidden"
        End If
        ' The repeat flag is set for every column handled here, visible or hidden, keyed by column
        ' key.
        suGrid1.Repeat(Band.Key) = Repeat
        Band = Nothing
    End Sub

    ''' <summary>
    ''' Empty by default; overrides receive the sorted rows and the laid-out height and width, which
    ''' are zero for the grid and tab variants.
    ''' </summary>
    Protected Overridable Sub ScreenSetupComplete(ByVal dv As DataView, ByVal MaxHeight As Integer, ByVal MaxWidth As Integer)
    End Sub
    ''' <summary>
    ''' Called by ScreenPreferencesSet when reapplying preferences after the dialog returns False.
    ''' </summary>
    Protected Overridable Sub ScreenSetupCanceled()
    End Sub

    ''' <summary>
    ''' By default every ISasControls control takes part; plain controls and grid columns are left
    ''' out unless an override says otherwise.
    ''' </summary>
    Protected Overridable Function ScreenPreferencesControlInclude(ByVal ctl As ISasControls) As Boolean
        Return True
    End Function
    Protected Overridable Function ScreenPreferencesControlInclude(ByVal ctl As Control) As Boolean
        Return False
    End Function
    Protected Overridable Function ScreenPreferencesControlRequired(ByVal ctl As Infragistics.Win.UltraWinGrid.UltraGridColumn) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Builds one preference row per included control, shows the preferences dialog modally, and
    ''' then reapplies preferences with the same layout arguments.
    ''' </summary>
    Friend Sub ScreenPreferencesSet(ByVal ParentControl As Control, ByVal BusLayer As IBusiness, ByVal FormText As String, ByVal suGrid1 As SuGrid, ByVal Header As Boolean, ByVal ColumnOffset As Integer, ByVal MaxRows As Integer, ByVal RepeatOnly As Boolean)
        Try
            Dim dsScreenPreferences As New JalnoRen.Business.dsScreenPreferences
            Dim ctl As Control
            '	Loop through screen and assign field sequence to grid and save permissions if header fields
            For Each ctl In ParentControl.Controls
                If TypeOf ctl Is ISasControls AndAlso ScreenPreferencesControlInclude(CType(ctl, ISasControls)) Then
                    ' ISasControls controls are added by the dataset with this form's key and the
                    ' current user; plain controls an override includes go through the overridable
                    ' ScreenPreferencesAddRow, which does nothing by default.
                    dsScreenPreferences.ScreenPreferencesAddRow(CType(ctl, ISasControls), FormKey, SystemSettings.CurrentUserKey, Header)
                ElseIf ScreenPreferencesControlInclude(ctl) Then
                    ScreenPreferencesAddRow(dsScreenPreferences, ctl, Header)
                End If
            Next

            '	Open frame
            Dim frmScrnPref As New frmSuSetScreenPreferences
            frmScrnPref.BusLayer = BusLayer
            frmScrnPref.Module = [Module]
            ' Any "..." is stripped from the text passed to the dialog.
            frmScrnPref.FormText = FormText.Replace("...", "")
            frmScrnPref.SearchParameters = ScreenPreferencesParameters(Header)
            frmScrnPref.ScreenPreferencesDataset = dsScreenPreferences
            frmScrnPref.Header = Header
            SubFormPermission(frmScrnPref)
            ' RepeatOnly switches the dialog to its repeat-only preference type.
            If RepeatOnly Then frmScrnPref.PreferenceType = frmSuSetScreenPreferences.PreferenceTypes.RepeatOnly
            frmScrnPref.ShowDialog(Me)
            ' Reapplied after the dialog closes, however it was closed; a False result, either
            ' from no rows or from an error, triggers the cancel hook.
            If Not ScreenPreferencesSetupScreen(ParentControl, suGrid1, ColumnOffset, MaxRows, Header) Then ScreenSetupCanceled()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>The screen and its grid with no column offset or row limit, as header fields.</summary>
    Protected Sub ScreenPreferencesSet(ByVal ParentControl As Control, ByVal BusLayer As IBusiness, ByVal FormText As String, ByVal suGrid1 As SuGrid)
        ' Same defaults as the matching ScreenPreferencesSetupScreen overload: header fields, no
        ' offset and no row limit.
        ScreenPreferencesSet(ParentControl, BusLayer, FormText, suGrid1, True, 0, 0, False)
    End Sub
    ''' <summary>
    ''' Grid-only variant: offers grid columns rather than controls, then reapplies through the grid
    ''' overload.
    ''' </summary>
    Protected Sub ScreenPreferencesSet(ByVal BusLayer As IBusiness, ByVal FormText As String, ByVal suGrid1 As SuGrid, ByVal Header As Boolean)
        Try
            Dim dsScreenPreferences As New JalnoRen.Business.dsScreenPreferences
            Dim pos As Integer = 0
            Dim col As Infragistics.Win.UltraWinGrid.UltraGridColumn

            '	Loop through screen and assign field sequence to grid and save permissions if header fields
            For Each col In suGrid1.DisplayLayout.Bands(0).Columns
                ' Blank-caption columns are counted rather than offered. With two of them, pos is
                ' 2 and the first preference column is placed at visible position 2.
                If col.Header.Caption = "" Then
                    pos += 1
                ElseIf Not col.Hidden Or Not col.Header.Caption.EndsWith("Key") Then
                    dsScreenPreferences.ScreenPreferencesAddRow(col, ScreenPreferencesControlRequired(col), FormKey, SystemSettings.CurrentUserKey, Header)
                End If
            Next

            '	Open frame
            Dim frmScrnPref As New frmSuSetScreenPreferences
            frmScrnPref.BusLayer = BusLayer
            frmScrnPref.Module = [Module]
            frmScrnPref.FormText = FormText.Replace("...", "")
            frmScrnPref.SearchParameters = ScreenPreferencesParameters(Header)
            frmScrnPref.ScreenPreferencesDataset = dsScreenPreferences
            SubFormPermission(frmScrnPref)
            frmScrnPref.ShowDialog(Me)
            ' The result is not checked here, so no cancel hook runs for the grid-only path.
            ScreenPreferencesSetupScreen(suGrid1, Header, pos)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Empty by default; an override adds rows for plain controls that
    ''' ScreenPreferencesControlInclude accepts.
    ''' </summary>
    Protected Overridable Sub ScreenPreferencesAddRow(ByVal dsScreenPreferences As Business.dsScreenPreferences, ByVal ctl As Control, ByVal Header As Boolean)
    End Sub

#End Region

#Region "Menu bar"

    ''' <summary>
    ''' Locks the menu bar against customizing, hiding and floating, records which toolbars exist by
    ''' key, and sets shortcut tool tips only on toolbars that are present, so tool lookups
    ''' elsewhere can be guarded by these flags.
    ''' </summary>
    Protected Overridable Sub MenuBarProperties()
        Try
            Dim Bar As UltraToolbar
            ' setting the menu bar general style.

            mainMenuBar.ToolbarSettings.AllowCustomize = Infragistics.Win.DefaultableBoolean.False
            mainMenuBar.ToolbarSettings.AllowHiding = Infragistics.Win.DefaultableBoolean.False
            mainMenuBar.ToolbarSettings.AllowFloating = Infragistics.Win.DefaultableBoolean.False
            mainMenuBar.ImageTransparentColor = System.Drawing.Color.Silver
            '	Loop toolbar collection checking which ones exist.
            For Each Bar In mainMenuBar.Toolbars
                Select Case Bar.Key
                    Case frmMaint.ToolBars.barSearch.ToString
                        ToolBarExists_barSearch = True
                        mainMenuBar.Toolbars(frmMaint.ToolBars.barSearch.ToString).Visible = bolShowSearchBar
                    Case frmMaint.ToolBars.mnuMain.ToString
                        ToolBarExists_mnuMain = True
                    Case frmMaint.ToolBars.mnuMove.ToString
                        ToolBarExists_mnuMove = True
                    Case frmMaint.ToolBars.mnuNavigation.ToString
                        ToolBarExists_mnuNavigation = True
                        mainMenuBar.Tools(frmMaint.Tools.First.ToString).SharedProps.ToolTipText = "First Record (Ctrl+Home)"
                        mainMenuBar.Tools(frmMaint.Tools.Previous.ToString).SharedProps.ToolTipText = "Previous Record (Ctrl+Page Up)"
                        mainMenuBar.Tools(frmMaint.Tools.Next.ToString).SharedProps.ToolTipText = "Next Record (Ctrl+Page Down)"
                        mainMenuBar.Tools(frmMaint.Tools.Last.ToString).SharedProps.ToolTipText = "Last Record (Ctrl+End)"
                        mainMenuBar.Tools(frmMaint.Tools.New.ToString).SharedProps.ToolTipText = "New Record (Ctrl+N)"
                    Case frmMaint.ToolBars.mnuProcess.ToString
                        ToolBarExists_mnuProcess = True
                        mainMenuBar.Tools(frmMaint.Tools.Execute.ToString).SharedProps.ToolTipText = "Execute (Ctrl+E)"
                        mainMenuBar.Tools(frmMaint.Tools.ProcessCancel.ToString).SharedProps.ToolTipText = "Cancel (Escape)"
                    Case frmMaint.ToolBars.mnuRecord.ToString
                        ToolBarExists_mnuRecord = True
                        mainMenuBar.Tools(frmMaint.Tools.Find.ToString).SharedProps.ToolTipText = "Find (Ctrl+F)"
                        mainMenuBar.Tools(frmMaint.Tools.Save.ToString).SharedProps.ToolTipText = "Save (Ctrl+S)"
                        mainMenuBar.Tools(frmMaint.Tools.Delete.ToString).SharedProps.ToolTipText = "Delete (Ctrl+D)"
                        mainMenuBar.Tools(frmMaint.Tools.Cancel.ToString).SharedProps.ToolTipText = "Cancel (Escape)"
                        mainMenuBar.Tools(frmMaint.Tools.SaveAndClear.ToString).SharedProps.ToolTipText = "Save and Clear (F9)"
                    Case frmMaint.ToolBars.mnuWriter.ToString
                        ToolBarExists_mnuWriter = True
                End Select
            Next
            ' The repeat bar is added only for users without read-only rights; otherwise it is
            ' hidden.
            If ShowRepeatBar And Not ReadOnlyRights Then
                RepeatBar.Tools("Repeat").SharedProps.AppearancesSmall.Appearance.Image = imgList.Images(5)
                mainMenuBar.Toolbars.Add(RepeatBar)
            Else
                RepeatBar.Visible = False
            End If

            ' Must run before ShowSaveTools hides anything, or the stored flags would record tools
            ' as hidden and they could never be shown again.
            StoreSaveToolSettings()

            If ReadOnlyRights Then ShowSaveTools(False, False)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Visible is ANDed with the flags stored by StoreSaveToolSettings, so tools hidden at startup
    ''' stay hidden; Enabled follows Visible. IgnoreExecute leaves the Execute tool untouched.
    ''' </summary>
    Protected Sub ShowSaveTools(ByVal Visible As Boolean, ByVal IgnoreExecute As Boolean)
        Try
            If ToolBarExists_mnuRecord Then
                mainMenuBar.Tools(frmMaint.Tools.Save.ToString).SharedProps.Visible = Visible And ToolBarVisible_Save
                mainMenuBar.Tools(frmMaint.Tools.SaveAndClear.ToString).SharedProps.Visible = Visible And ToolBarVisible_SaveAndClear
                mainMenuBar.Tools(frmMaint.Tools.Delete.ToString).SharedProps.Visible = Visible And ToolBarVisible_Delete
                mainMenuBar.Tools(frmMaint.Tools.Save.ToString).SharedProps.Enabled = Visible And ToolBarVisible_Save
                mainMenuBar.Tools(frmMaint.Tools.SaveAndClear.ToString).SharedProps.Enabled = Visible And ToolBarVisible_SaveAndClear
                mainMenuBar.Tools(frmMaint.Tools.Delete.ToString).SharedProps.Enabled = Visible And ToolBarVisible_Delete
            End If
            If ToolBarExists_mnuProcess AndAlso Not IgnoreExecute Then
                mainMenuBar.Tools(frmMaint.Tools.Execute.ToString).SharedProps.Visible = Visible And ToolBarVisible_Execute
                mainMenuBar.Tools(frmMaint.Tools.Execute.ToString).SharedProps.Enabled = Visible And ToolBarVisible_Execute
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Records the starting visibility of the save, save-and-clear, delete and execute tools; each
    ''' flag is False when its toolbar does not exist, which keeps ShowSaveTools from touching
    ''' absent tools.
    ''' </summary>
    Protected Sub StoreSaveToolSettings()
        ToolBarVisible_Save = (ToolBarExists_mnuRecord AndAlso mainMenuBar.Tools(frmMaint.Tools.Save.ToString).SharedProps.Visible)
        ToolBarVisible_SaveAndClear = (ToolBarExists_mnuRecord AndAlso mainMenuBar.Tools(frmMaint.Tools.SaveAndClear.ToString).SharedProps.Visible)
        ToolBarVisible_Delete = (ToolBarExists_mnuRecord AndAlso mainMenuBar.Tools(frmMaint.Tools.Delete.ToString).SharedProps.Visible)
        ToolBarVisible_Execute = (ToolBarExists_mnuProcess AndAlso mainMenuBar.Tools(frmMaint.Tools.Execute.ToString).SharedProps.Visible)
    End Sub

    ''' <summary>
    ''' Validates the control that owns the input. Containers recurse into their active control,
    ''' embedded editors validate their ISasControls parent, and tab controls, spreads and buttons
    ''' are left alone.
    ''' </summary>
    Protected Sub ValidateControl(ByVal ctl As Windows.Forms.Control, ByVal TestDataChanged As Boolean)
        Try
            If ctl Is Nothing Then Exit Sub

            If TypeOf ctl Is ISasControls Then
                With CType(ctl, ISasControls)
                    ' When TestDataChanged is set, validation is skipped for a bound record that
                    ' is new and still unchanged, such as an untouched new entry; all other cases
                    ' validate.
                    If TestDataChanged AndAlso Not .ISuDataControl Is Nothing AndAlso CType(.ISuDataControl, ISuDataControl).DataIsNew AndAlso Not CType(.ISuDataControl, ISuDataControl).DataIsChanged Then
                    Else
                        .ValidateControl()
                    End If

                End With
            ElseIf TypeOf ctl Is Infragistics.Win.IEmbeddedControl Then
                ' An embedded editor is validated through its ISasControls parent; editors with
                ' any other parent are not validated.
                If TypeOf ctl.Parent Is ISasControls Then
                    CType(ctl.Parent, ISasControls).ValidateControl()
                End If
            ElseIf TypeOf ctl Is suSplitter Then
                ' Recurses so nested splitters or containers reach the innermost active control; a
                ' null active control ends the recursion at the check above.
                ValidateControl(CType(ctl, suSplitter).ActiveControl, TestDataChanged)
            ElseIf TypeOf ctl Is ToolStripContainer Then
                ValidateControl(CType(ctl, ToolStripContainer).ActiveControl, TestDataChanged)
            ElseIf TypeOf ctl Is UltraTabControl Then
            ElseIf TypeOf ctl Is UltraTabStripControl Then
            ElseIf TypeOf ctl Is FarPoint.Win.Spread.FpSpread Then
            ElseIf TypeOf ctl Is Button Then
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

End Class
