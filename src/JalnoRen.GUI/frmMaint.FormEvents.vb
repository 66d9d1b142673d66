' Sets up a maintenance form's designer properties, its load and close sequence, and its keyboard
' shortcuts, on top of a shared base form and a main data control. Load wires dcMainDataControl to
' the form; Shown then checks permission, sets a default sort and calls FormLoaded, which builds
' the menu and calls FormLoadedDataView to pick the first data to show. Closing is blocked until
' bolFormDataIsLoaded is set, and otherwise may ask to save through FormCancelClosing before
' FormClosed updates form activity and batch locks. KeyDown maps key chords to toolbar tools,
' running each tool only when it is visible and enabled, after ToolClickValidation. The
' FormIsClosing flag is shared with the data control so both stop work together. Option Compare
' Text makes the string tests in this file ignore case.
Option Compare Text

Imports System.ComponentModel
Imports System.IO
Imports JalnoRen.Business
Imports NortaNix
Imports JalnoRen.SasControls

Partial Public Class frmMaint
    Inherits SasBaseClasses.SasBaseForm

#Region "Member Variables"

#End Region

    ''' <Summary>
    ''' Datagrid printed when selecting the ExportGrid option
    ''' </Summary>
    <CategoryAttribute("Grids"), BrowsableAttribute(True), DescriptionAttribute("The datagrid used for the export option.")> _
        Public Property ExportableGrid() As SuGrid
        Get
            Return grdExport
        End Get
        Set(ByVal Value As SuGrid)
            grdExport = Value
        End Set
    End Property

    ''' <Summary>
    ''' Datagrid used for next/previous commands.
    ''' </Summary>
    <CategoryAttribute("Grids"), BrowsableAttribute(True), DescriptionAttribute("The datagrid used for next/previous commands.")> _
        Public Property NavigationGrid() As SuGrid
        Get
            ' The navigation grid's DataGroup is also used to filter the search view in
            ' FormLoadedDataView before a new record is started, so the next and previous commands
            ' match the grid.
            Return grdMain
        End Get
        Set(ByVal Value As SuGrid)
            grdMain = Value
        End Set
    End Property

    ''' <Summary>
    ''' Datagrid printed when then select PrintGrid.
    ''' </Summary>
    <CategoryAttribute("Grids"), BrowsableAttribute(True), DescriptionAttribute("The datagrid printed when then select PrintGrid.")> _
        Public Property PrintableGrid() As SuGrid
        Get
            Return grdPrint
        End Get
        Set(ByVal Value As SuGrid)
            grdPrint = Value
        End Set
    End Property

    ''' <Summary>
    ''' Show the Export option under File.
    ''' </Summary>
    <CategoryAttribute("Grids"), BrowsableAttribute(True), DefaultValueAttribute(False), DescriptionAttribute("Show the Export Grid option under File.")> _
        Public Property ShowExportGrid() As Boolean
        Get
            Return bolShowExportGrid
        End Get
        Set(ByVal Value As Boolean)
            bolShowExportGrid = Value
        End Set
    End Property

    ''' <Summary>
    ''' Show the Print option under File.
    ''' </Summary>
    <CategoryAttribute("Grids"), BrowsableAttribute(True), DefaultValueAttribute(False), DescriptionAttribute("Show the Print Grid option under File.")> _
        Public Property ShowPrintGrid() As Boolean
        Get
            Return bolShowPrintGrid
        End Get
        Set(ByVal Value As Boolean)
            bolShowPrintGrid = Value
        End Set
    End Property

    ''' <Summary>
    ''' If being loaded modally, then close on save.
    ''' </Summary>
    <CategoryAttribute("Child Properties"), BrowsableAttribute(True), DefaultValueAttribute(True), DescriptionAttribute("If loaded modally, then close on save.")> _
        Public Property CloseIfModal() As Boolean
        Get
            Return bolCloseIfModal
        End Get
        Set(ByVal Value As Boolean)
            bolCloseIfModal = Value
        End Set
    End Property

    ''' <Summary>
    ''' Close on save even if not loaded modally.
    ''' </Summary>
    <CategoryAttribute("Child Properties"), BrowsableAttribute(True), DefaultValueAttribute(False), DescriptionAttribute("Close on save even if not loaded modally.")> _
        Public Property CloseOnSave() As Boolean
        Get
            Return bolCloseOnSave
        End Get
        Set(ByVal Value As Boolean)
            bolCloseOnSave = Value
        End Set
    End Property

    ''' <Summary>
    ''' Form is closing. This is used to stop all actions
    ''' </Summary>
    <CategoryAttribute("Child Properties"), BrowsableAttribute(False), DefaultValueAttribute(False), DescriptionAttribute("Form is closing. This is used to stop all actions")> _
    Public Overloads Overrides Property FormIsClosing() As Boolean
        Get
            Return MyBase.FormIsClosing
        End Get
        Set(ByVal Value As Boolean)
            ' The base class keeps the flag, and the data control gets the same value when it
            ' exists, so a closing form also stops data-control actions.
            MyBase.FormIsClosing = Value
            If dcMainDataControl IsNot Nothing Then dcMainDataControl.FormIsClosing = Value
        End Set
    End Property

    ''' <Summary>
    ''' Form is closing. This will not stop all actions.
    ''' </Summary>
    <CategoryAttribute("Child Properties"), BrowsableAttribute(False), DefaultValueAttribute(False), DescriptionAttribute("Form is closing. This will not stop all actions.")> _
    Public Property InFormClosingFunctions() As Boolean
        Get
            ' True only while FormCancelClosing runs, set at its start and cleared in its Finally,
            ' unlike FormIsClosing, which stays set once closing goes ahead.
            Return bolInFormClosingEvents
        End Get
        Set(ByVal Value As Boolean)
            bolInFormClosingEvents = Value
        End Set
    End Property

    Public Overrides Property ImageList() As System.Windows.Forms.ImageList
        Get
            Return imgList
        End Get
        Set(ByVal value As System.Windows.Forms.ImageList)
            MyBase.ImageList = value
        End Set
    End Property

    ''' <Summary>
    ''' Don't let user save changes.
    ''' </Summary>
    <CategoryAttribute("Child Properties"), BrowsableAttribute(True), DefaultValueAttribute(False), DescriptionAttribute("Show Read Only in the status bar. Don't let users save changes.")> _
        Public Overrides Property [ReadOnlyRights](ByVal InitialSetting As Boolean) As Boolean
        Get
            Return MyBase.[ReadOnlyRights](InitialSetting)
        End Get
        Set(ByVal Value As Boolean)
            ' The base keeps the value per InitialSetting; when InitialSetting is True the value
            ' is also kept as FormLoadedAsReadOnly, so the load-time state stays apart from later
            ' changes.
            MyBase.[ReadOnlyRights](InitialSetting) = Value
            If InitialSetting Then FormLoadedAsReadOnly = Value
            ' The status bar panel at index 5 (the sixth panel) is shown exactly when the form is
            ' read only.
            sbStatus.Panels(5).Visible = Value
        End Set
    End Property

    ''' <Summary>
    ''' Determines whether to show the search combobox and find button.
    ''' </Summary>
    <CategoryAttribute("Child Properties"), BrowsableAttribute(True), DefaultValueAttribute(False), DescriptionAttribute("Show the Search bar at the top with ID & Description.")> _
        Public Property ShowSearchBar() As Boolean
        Get
            Return bolShowSearchBar
        End Get
        Set(ByVal Value As Boolean)
            bolShowSearchBar = Value
        End Set
    End Property

    ''' <Summary>
    ''' Determines whether to show the Repeat bar.
    ''' </summary>
    <CategoryAttribute("Child Properties"), BrowsableAttribute(True), DefaultValueAttribute(True), DescriptionAttribute("Show the Repeat bar on the screen.")> _
        Public Property ShowRepeatBar() As Boolean
        Get
            Return bolShowRepeatBar
        End Get
        Set(ByVal Value As Boolean)
            bolShowRepeatBar = Value
        End Set
    End Property

    <CategoryAttribute("Child Properties"), BrowsableAttribute(True), DescriptionAttribute("The main tab control for the screen")> _
    Public Property TabControl() As Infragistics.Win.UltraWinTabControl.UltraTabControl
        Get
            Return tabMain
        End Get
        Set(ByVal Value As Infragistics.Win.UltraWinTabControl.UltraTabControl)
            tabMain = Value
        End Set
    End Property

    ''' <Summary>
    ''' Link Child to Parent
    ''' </Summary>
    ''' <remarks></remarks>
    <Browsable(False)> _
    Friend Property ParentKey() As Integer
        Get
            Return intParentKey
        End Get
        Set(ByVal Value As Integer)
            intParentKey = Value
        End Set
    End Property

    ''' <summary>
    ''' Pointer to the Business layer in a separate DLL.
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
    System.ComponentModel.Browsable(False)> _
    Public Overridable Property BusLayer() As Interfaces.IBusiness
        Get
            Return mBusLayer
        End Get
        Set(ByVal Value As Interfaces.IBusiness)
            mBusLayer = Value
        End Set
    End Property

    <BrowsableAttribute(False)> _
        Friend Overridable Property SelectedDataRow() As DataRow
        Get
            ' In child-table select mode the chosen search row is returned, not the row being
            ' edited.
            If SelectChildTable Then
                Return drSearchDataRow
            End If

            ' A new, unsaved record gives Nothing, so callers only get a row that already exists
            ' in the data.
            If dcMainDataControl.DataIsNew Then
                Return Nothing
            Else
                Return dcMainDataControl.EditDataRow
            End If
        End Get
        Set(ByVal Value As DataRow)
            ' The setter always writes the edit row, even in child-table select mode, where the
            ' getter returns the search row instead.
            dcMainDataControl.EditDataRow = Value
        End Set
    End Property
    ''' <summary>
    ''' Overridable hook with an empty body, so it does nothing unless a derived form overrides it.
    ''' </summary>
    Protected Overridable Sub SelectedChildRow()

    End Sub

    ''' <Summary>
    ''' Used for Parent/Child selects. 
    ''' </Summary>
    <BrowsableAttribute(False)> _
        Friend Overridable Property SearchDataView() As DataView
        Get
            ' Passes straight through to the data control, which keeps the view.
            Return dcMainDataControl.SearchDataView
        End Get
        Set(ByVal Value As DataView)
            dcMainDataControl.SearchDataView = Value
        End Set
    End Property

    <BrowsableAttribute(False)> _
        Friend Property SearchDataRow() As DataRow
        Get
            ' The same field is returned by SelectedDataRow in child-table mode, and when it is
            ' set, FormLoadedDataView loads it before any other starting choice.
            Return drSearchDataRow
        End Get
        Set(ByVal Value As DataRow)
            drSearchDataRow = Value
        End Set
    End Property

        ''' <summary>
        ''' Switches SelectedDataRow between the search row and the data control's edit row.
        ''' </summary>
        Friend Property SelectChildTable() As Boolean
        Get
            Return bolSelectChildTable
        End Get
        Set(ByVal Value As Boolean)
            bolSelectChildTable = Value
        End Set
    End Property

    Private Sub frmMaint_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' A Static local in an instance method lasts for each form instance, so the load work
        ' below runs once even if Shown fires again.
        Static bolLoaded As Boolean
        If DesignMode Or bolLoaded Then Exit Sub

        Try
            ' When the form permission equals the fixed value 614 and the user is not a
            ' supervisor, the form is marked as having no rights and canceled, then closed with
            ' False; bolNoRights later makes FormClosing and FormCancelClosing skip their checks.
            If CInt(Me.FormPermission) = 614 And SystemSettings.Supervisor = False Then
                bolNoRights = True
                FormCanceled = True
                FormClose(False)
            Else
                FormBusy(True, "Loading...")
                ' Set only on the permitted path, after the busy indicator is turned on.
                bolLoaded = True
                ' With no sort given, the data control's identity sort is used, so records come in
                ' a set order for navigation.
                If Me.Sort = "" Then
                    Me.Sort = dcMainDataControl.IdentitySort()
                End If

                ' FormLoaded runs after the sort is set, so the data picked in FormLoadedDataView
                ' uses this order.
                FormLoaded()
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        Finally
            ' The Finally clears the busy state on every path, including the denied path, which
            ' never set it.
            FormBusy(False)
        End Try
    End Sub

    Private Sub frmMaint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If DesignMode Then Exit Sub

        ' Records whether the form was already busy, so the Finally only clears a busy state that
        ' this method set itself.
        Dim bolIsBusy As Boolean = FormIsBusy()
        Try
            FormBusy(True, "Loading...")
            ' The data control is set up with the owner name, parent form, batch type and key
            ' field here, before Shown calls FormLoadedDataView, which depends on them.
            dcMainDataControl.OwnerName = Me.Name
            dcMainDataControl.ParentForm = Me
            dcMainDataControl.BatchType = Me.BatchType
            dcMainDataControl.PrimaryKeyName = Me.KeyFieldName

            ' Applies the user's QuickTab, AssumeDecimal and AutoFillSearchableFields settings to
            ' this form.
            UserSpecificSetting(SystemSettings.QuickTab, SystemSettings.AssumeDecimal, SystemSettings.AutoFillSearchableFields, Me)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Loaded is set in the Finally, so it becomes True even when setup throws.
            Loaded = True
            If Not bolIsBusy Then FormBusy(False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns True to keep the form open; an early Exit Function returns the default False, so
    ''' design mode and forms without rights close with no prompt.
    ''' </summary>
    Public Overridable Function FormCancelClosing() As Boolean
        Try
            If DesignMode Or bolNoRights Then Exit Function
            InFormClosingFunctions = True
            ' Runs the same validation that comes before each toolbar action, before the save
            ' check below.
            ToolClickValidation()
            ' Unless the form was canceled, MaintSave is called; only a Cancel result keeps the
            ' form open, restoring it if minimized and giving it focus. Any other result goes on
            ' to close.
            If Not FormCanceled AndAlso MaintSave(True, False, False) = DialogResult.Cancel Then
                If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal
                Me.Focus()
                FormIsClosing = False
                Return True
            End If
            ' Closing goes ahead, and the flag is also passed to the data control through the
            ' FormIsClosing setter.
            FormIsClosing = True
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            ' A failure while checking also keeps the form open and clears the closing flag.
            FormIsClosing = False
            Return True
        Finally
            ' Cleared in the Finally so the flag never stays set after this method returns.
            InFormClosingFunctions = False
        End Try
    End Function

    Private Sub frmMaint_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If DesignMode Then Exit Sub

        Try
            ' Activity and batch updates run only for forms that have a positive FormActivityKey.
            If FormActivityKey > 0 Then
                Dim Functions As New Business.Functions
                Functions.FormActivityUpdate(FormActivityKey)
                Functions = Nothing

                ' With _AllowMultiples and a positive BatchKey, BatchLocked is called with False;
                ' otherwise, for _MainAllowMultiples on a form not canceled, the batch key is read
                ' from the current edit row and BatchLocked is called with True when that key is
                ' positive.
                If _AllowMultiples And BatchKey > 0 Then
                    BatchLocked(BatchKey, False)
                ElseIf _MainAllowMultiples And Not FormCanceled Then
                    ' Reads the column named after the BatchKey field from the edit row as an
                    ' integer, and a key of 0 or less skips the call below.
                    Dim intBatchKey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataRow, NortaNix.SU.Fields.BatchKey.ToString)
                    If intBatchKey > 0 Then
                        BatchLocked(intBatchKey, True)
                    End If
                End If
            End If

        Catch exMC As Exception
            LogError(exMC, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub frmMaint_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If DesignMode Then Exit Sub

        ' A user close is canceled while the form's data is not yet loaded, except for forms
        ' without rights; other close reasons fall through to the normal path.
        If Not (bolNoRights) AndAlso e.CloseReason = CloseReason.UserClosing AndAlso Not (bolFormDataIsLoaded) Then
            e.Cancel = True
            Exit Sub
        Else
            ' The busy state is cleared first so the save prompt can be used.
            FormBusy(False)
            ' AndAlso makes FormCancelClosing, and its save prompt, run only when DoCancelClosing
            ' is True; a True result cancels the close.
            If (DoCancelClosing AndAlso FormCancelClosing()) Then
                e.Cancel = True
                If FormIsBusy() Then
                    FormBusy(False)
                End If
            Else
                ' When closing goes ahead the flag is set here as well, which also reaches the
                ' data control.
                FormIsClosing = True
            End If
        End If
    End Sub

    Private Sub frmMaint_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If DesignMode Then Exit Sub

        'suppress Beep after entering information
        Try
            Select Case e.KeyChar
                ' Chr(Keys.Enter) is the carriage return character (13) that KeyPress gets for
                ' Enter.
                Case Chr(Keys.Enter)
                    If TypeOf ActiveControl() Is SuControlParent Then
                        ' Leaving Handled False lets a control that accepts returns get the Enter
                        ' key.
                        If DirectCast(ActiveControl(), SuControlParent).AcceptsReturn Then Exit Sub
                    End If
                    e.Handled = True

                Case Chr(Keys.Escape)
                    e.Handled = True

                ' Chr(6), Chr(14) and Chr(19) are the characters produced by those Ctrl chords, so
                ' the KeyDown shortcuts below run without a beep.
                Case Chr(6), Chr(14), Chr(19)
                    ' Cntl-F, Cntl-N and Cntl-S are for Find, New and Save
                    e.Handled = True
            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub frmMaint_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' No shortcut runs while the form is busy or while the data control is in its edit or save
        ' events, so one action cannot start inside another.
        If DesignMode OrElse FormIsBusy() OrElse dcMainDataControl.InDataEditEvents OrElse dcMainDataControl.InDataSaveEvents Then Exit Sub

        Dim bolIsBusy As Boolean = FormIsBusy()
        Try
            ' A Ctrl chord is detected from the event or from the live Control.ModifierKeys state.
            If e.Control Or ((Control.ModifierKeys And Keys.Control) <> 0) And e.KeyCode <> Windows.Forms.Keys.Enter Then
                '************************************************************************************
                ' Look for control combinations.  
                ' There are three areas for the main buttons:  The Main Toolbar, The drop down
                ' buttons under Record, and into the children under Navigation, and the Standard
                ' Process buttons under Process.  This structure allows a uniform look and press.
                '************************************************************************************
                If e.KeyCode = Keys.F Then
                    Dim con As Control = ActiveControl()
                    ' Ctrl+F is first offered to the active control; if SearchHandled takes it, no
                    ' toolbar Find runs.
                    If SearchHandled(con) Then ' controls can bypass default search.
                        e.Handled = True ' Turn off the Help File
                        Exit Sub
                    End If
                End If
                '****************************************************
                ' Main Menu : Shows up as KeyTips on top
                '****************************************************
                If ToolBarExists_mnuNavigation Then
                    ' Navigation keys act only when this toolbar is visible, and each one also
                    ' needs its own tool to be visible and enabled, just as a click on it would.
                    If (mainMenuBar.Toolbars(ToolBars.mnuNavigation.ToString).Visible) Then
                        Select Case e.KeyCode
                            ' Ctrl+Home goes to First, Ctrl+PageUp to Previous, Ctrl+PageDown to
                            ' Next, Ctrl+End to Last and Ctrl+N to New, each through Navigation
                            ' after ToolClickValidation.
                            Case Keys.Home
                                If (mainMenuBar.Tools(Tools.First.ToString).SharedProps.Visible And mainMenuBar.Tools(Tools.First.ToString).SharedProps.Enabled) Then
                                    e.Handled = True
                                    ToolClickValidation()
                                    Navigation(Tools.First.ToString, True)
                                End If
                            Case Keys.PageUp
                                If (mainMenuBar.Tools(Tools.Previous.ToString).SharedProps.Visible And mainMenuBar.Tools(Tools.Previous.ToString).SharedProps.Enabled) Then
                                    e.Handled = True
                                    ToolClickValidation()
                                    Navigation(Tools.Previous.ToString, True)
                                End If

                            Case Keys.PageDown
                                If (mainMenuBar.Tools(Tools.Next.ToString).SharedProps.Visible And mainMenuBar.Tools(Tools.Next.ToString).SharedProps.Enabled) Then
                                    e.Handled = True
                                    ToolClickValidation()
                                    Navigation(Tools.Next.ToString, True)
                                End If
                            Case Keys.End
                                If (mainMenuBar.Tools(Tools.Last.ToString).SharedProps.Visible And mainMenuBar.Tools(Tools.Last.ToString).SharedProps.Enabled) Then
                                    e.Handled = True
                                    ToolClickValidation()
                                    Navigation(Tools.Last.ToString, True)
                                End If
                            Case Keys.N
                                If (mainMenuBar.Tools(Tools.New.ToString).SharedProps.Visible And mainMenuBar.Tools(Tools.New.ToString).SharedProps.Enabled) Then
                                    e.Handled = True
                                    ToolClickValidation()
                                    Navigation(Tools.New.ToString, True)
                                End If
                        End Select
                    End If
                End If '  ToolBarExists Navigation

                '****************************************************
                ' Main Menu
                '****************************************************
                If ToolBarExists_mnuRecord AndAlso (mainMenuBar.Toolbars(ToolBars.mnuRecord.ToString).Visible) Then
                    ' With the Record toolbar visible, Ctrl+F runs Find, Ctrl+S runs Save and
                    ' Ctrl+D runs Delete; the F9 case is empty, so Ctrl+F9 does nothing here.
                    Select Case e.KeyCode
                        Case Keys.F
                            If (mainMenuBar.Tools(Tools.Find.ToString).SharedProps.Visible And mainMenuBar.Tools(Tools.Find.ToString).SharedProps.Enabled) Then
                                e.Handled = True
                                ToolClickValidation()
                                Record(Tools.Find.ToString)
                            End If
                        Case Keys.S
                            If (mainMenuBar.Tools(Tools.Save.ToString).SharedProps.Visible And mainMenuBar.Tools(Tools.Save.ToString).SharedProps.Enabled) Then
                                e.Handled = True
                                ToolClickValidation()
                                Record(Tools.Save.ToString)
                            End If

                        Case Keys.D
                            If (mainMenuBar.Tools(Tools.Delete.ToString).SharedProps.Visible And mainMenuBar.Tools(Tools.Delete.ToString).SharedProps.Enabled) Then
                                e.Handled = True
                                ToolClickValidation()
                                Record(Tools.Delete.ToString)
                            End If

                        Case Keys.F9
                    End Select
                Else
                    ' Without a visible Record toolbar, Ctrl+F still runs Find when the entry ID
                    ' control shows the main search image.
                    If e.KeyCode = Keys.F AndAlso suEntryID IsNot Nothing AndAlso suEntryID.SearchImage = SearchImages.SearchMain Then
                        e.Handled = True
                        ToolClickValidation()
                        Record(Tools.Find.ToString)
                    End If

                End If ' ToolBarExists_Record

                '****************************************************
                ' Main Menu
                '****************************************************
                If ToolBarExists_mnuProcess AndAlso mainMenuBar.Toolbars(ToolBars.mnuProcess.ToString).Visible Then
                    Select Case e.KeyCode
                        Case Keys.E
                            If (mainMenuBar.Tools(Tools.Execute.ToString).SharedProps.Visible And mainMenuBar.Tools(Tools.Execute.ToString).SharedProps.Enabled) Then
                                e.Handled = True
                                ToolClickValidation()
                                Process(Tools.Execute.ToString)
                            End If
                        Case Keys.F
                            ' Process Find runs only if Ctrl+F was not already handled above, and
                            ' the tool's presence is checked with IndexOf before it is used.
                            If e.Handled = False AndAlso mainMenuBar.Tools.IndexOf(Tools.ProcessFind.ToString) >= 0 AndAlso mainMenuBar.Tools(Tools.ProcessFind.ToString).SharedProps.Visible AndAlso mainMenuBar.Tools(Tools.ProcessFind.ToString).SharedProps.Enabled Then
                                e.Handled = True
                                ToolClickValidation()
                                Process(Tools.ProcessFind.ToString)
                            End If
                    End Select
                End If ' ToolBarExists_Process
            ElseIf e.Alt OrElse e.Shift Then ' No further action needed.
            Else
                '******************************************************************
                ' Look for F keys and Escape
                '******************************************************************
                Select Case e.KeyCode
                    ' Enter without modifiers: a control that accepts returns keeps it, and
                    ' otherwise the user settings decide between moving focus and saving.
                    Case Windows.Forms.Keys.Enter
                        If TypeOf ActiveControl() Is SuControlParent Then
                            If DirectCast(ActiveControl(), SuControlParent).AcceptsReturn = True Then Exit Sub
                        End If
                        If SystemSettings.EnterIntoTab Then
                            ' SendKeys sends a Tab so Enter moves focus to the next control; the
                            ' Exit Sub also skips the FormKeyUp call below, though the Finally
                            ' still runs.
                            System.Windows.Forms.SendKeys.Send(vbTab)
                            e.Handled = True
                            Exit Sub
                        ElseIf SystemSettings.SaveOnEnter Then ' Save and Clear Screen
                            ' Save on Enter uses SaveAndClear, and only when that tool is visible
                            ' and enabled.
                            If (mainMenuBar.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible And mainMenuBar.Tools(Tools.SaveAndClear.ToString).SharedProps.Enabled) Then
                                e.Handled = True
                                ToolClickValidation()
                                Record(Tools.SaveAndClear.ToString)
                            End If
                        End If
                    Case Keys.F1
                        '****************************************************
                        ' Activate Help File.  F1: Used for help file
                        '****************************************************
                        Dim con As Control = ActiveControl()
                        ' Only a non-empty help topic for the active control opens help and exits;
                        ' an empty one lets the key go on to the checks below.
                        Dim strHelp As String = HelpTopic(con)
                        If strHelp > "" Then
                            MyBase.HelpOpts(strHelp)
                            e.Handled = True ' Turn off the Help File
                            Exit Sub
                        End If
                    Case Keys.F5
                        ' Forwarded to the overridable F5Key hook, which does nothing unless a
                        ' derived form overrides it.
                        F5Key()

                End Select

                '****************************************************
                ' Main Menu
                '****************************************************
                If ToolBarExists_mnuProcess AndAlso mainMenuBar.Toolbars(ToolBars.mnuProcess.ToString).Visible Then
                    Select Case e.KeyCode
                        Case Keys.Escape
                            ' Escape runs ProcessCancel here, and the Record block below also
                            ' checks Escape without looking at Handled, so Cancel can run as well
                            ' when both toolbars and both tools are showing.
                            If (mainMenuBar.Tools(Tools.ProcessCancel.ToString).SharedProps.Visible And mainMenuBar.Tools(Tools.ProcessCancel.ToString).SharedProps.Enabled) Then
                                e.Handled = True
                                ToolClickValidation()
                                Process(Tools.ProcessCancel.ToString)
                            End If
                    End Select
                End If
                '****************************************************
                ' Main Menu
                '****************************************************
                If ToolBarExists_mnuRecord AndAlso mainMenuBar.Toolbars(ToolBars.mnuRecord.ToString).Visible Then
                    Select Case e.KeyCode
                        Case Keys.F9
                            ' Saves and then clears fields.
                            If (mainMenuBar.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible And mainMenuBar.Tools(Tools.SaveAndClear.ToString).SharedProps.Enabled) Then
                                e.Handled = True
                                ToolClickValidation()
                                Record(Tools.SaveAndClear.ToString)
                            End If

                        Case Keys.Escape
                            If (mainMenuBar.Tools(Tools.Cancel.ToString).SharedProps.Visible And mainMenuBar.Tools(Tools.Cancel.ToString).SharedProps.Enabled) Then
                                e.Handled = True
                                ToolClickValidation()
                                Record(Tools.Cancel.ToString)
                            End If
                    End Select
                End If ' KeyTip: Escape. 
            End If
            ' Every key that gets this far, handled or not, is passed to FormKeyUp with ControlKey
            ' when Ctrl is held and None otherwise, so derived forms can add their own chords.
            If (Control.ModifierKeys And Keys.Control) <> 0 Then
                FormKeyUp(Windows.Forms.Keys.ControlKey, e)
            Else
                FormKeyUp(Windows.Forms.Keys.None, e)
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Clears the busy state only if the form was not busy on entry.
            If Not (bolIsBusy) Then FormBusy(False)
        End Try
    End Sub

    Protected Overridable Sub FormKeyUp(ByVal LastKey As Keys, ByVal e As System.Windows.Forms.KeyEventArgs)
        'used to override this event for control + key events
    End Sub
    ''' <summary>
    ''' Overridable hook for F5, empty here.
    ''' </summary>
    Protected Overridable Sub F5Key()

    End Sub

    Private Sub FormLoadedDataView()
        If DesignMode Then Exit Sub
        ' The parameterless form marks data as loaded; FormLoaded calls it once the menu is set
        ' up.
        FormLoadedDataView(True)
    End Sub

    ''' <summary>
    ''' Picks the first data in order: a given search row, then a batch search for batch-keyed
    ''' forms, then a new record filtered to the navigation grid, then a plain new record.
    ''' </summary>
    Protected Overridable Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        If DesignMode Then Exit Sub

        Try
            FormBusy(True, "")

            If Me.drSearchDataRow IsNot Nothing Then
                LoadSearchDataRow()
            ElseIf BatchType <> NortaNix.SU.LookUpValues.BatchTypes.NotUsed AndAlso KeyFieldName = NortaNix.SU.Fields.BatchKey Then
                dcMainDataControl.SearchDataViewRefresh() ' This is to filter the dataview to be correctly used later all at once.
                ' The loaded flag is set before BatchSearch, not only in the Finally, so
                ' BatchSearch already runs with it.
                bolFormDataIsLoaded = FormDataIsLoaded
                BatchSearch()
            ElseIf (grdMain IsNot Nothing) AndAlso dcMainDataControl.DataOption = DataOptions.New_Search Then
                ' Filter it before Record New.
                dcMainDataControl.SearchDataViewRefresh(grdMain.DataGroup) ' Make sure it is in-line with the Navigation Grid.
                RecordNew(Tools.New.ToString)
            Else
                ' With no navigation grid, a new record starts only under the New_Search option;
                ' otherwise no record is loaded here.
                If dcMainDataControl.DataOption = DataOptions.New_Search Then
                    RecordNew(Tools.New.ToString)
                End If
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        Finally
            ' Set in the Finally so the flag is stored even after a failure, which lets
            ' FormClosing allow a user close.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub

    Protected Overridable Sub LoadSearchDataRow()
        Dim lngID As Long
        If DesignMode Then Exit Sub

        Try
            ' The view is refreshed before the find or edit so that both work on the filtered
            ' rows.
            dcMainDataControl.SearchDataViewRefresh() ' This is to filter the dataview to be correctly used later all at once.
            ' A KeyFieldName of 0 means the search row is edited directly; otherwise the value in
            ' the search row's column named by KeyFieldName is read as an integer and used with
            ' DataFind.
            If KeyFieldName = 0 Then ' No Find Field
                dcMainDataControl.DataEdit(drSearchDataRow)
            Else ' Find the last inserted id.
                lngID = EVDEREL.EVDERELNumbers.IntegerValue(SearchDataRow(KeyFieldName.ToString))
                dcMainDataControl.DataFind(lngID)
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    'Now its time to choose the initial pack of data to display
    Private Sub FormLoaded()
        Try
            ' Stops when the form is already closing, for example after the permission check in
            ' Shown closed it.
            If (DesignMode) OrElse (FormIsClosing() = True) Then Exit Sub
            If FormText <> "" Then
                Me.Text = FormText
            End If

            ' Menu bar properties are set before any data is loaded.
            MenuBarProperties()
            If Not (Me.Modal) Then
                Me.BringToFront()
                ' A form that is not modal is brought to the front and stored as the loading form
                ' with the current time in SystemSettings.
                Global.NortaNix.SystemSettings.LoadingForm = Me
                SystemSettings.LoadingFormTime = Date.Now()
            End If
            FormLoadedDataView()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' The Finally brings the form to the front again and refreshes the time after loading,
            ' even when loading fails.
            If Not (Me.Modal) Then Me.BringToFront() : SystemSettings.LoadingFormTime = Date.Now()
        End Try
    End Sub

    ''' <summary>
    ''' Created to set the Parent back color to some of the children.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub FormBackColor()
        ' Nothing changes when no back color is set; otherwise the integer ARGB value colors the
        ' form, and both gradient colors of the menu bar and status bar are set to it so they look
        ' flat.
        If SystemSettings.Backcolor.HasValue Then
            Me.BackColor = System.Drawing.Color.FromArgb(SystemSettings.Backcolor.Value)
            mainMenuBar.Appearance.BackColor = Me.BackColor
            mainMenuBar.Appearance.BackColor2 = Me.BackColor
            sbStatus.Appearance.BackColor = Me.BackColor
            sbStatus.Appearance.BackColor2 = Me.BackColor
        End If
    End Sub

End Class
