' Provides a shared window for forms outside record maintenance: it owns the toolbar menu and
' status bar, and routes toolbar clicks and keyboard shortcuts to overridable hooks such as
' Record, Process, Options and ModuleSpecificOptions. Load marks the form busy, applies per-form
' toolbar visibility, sets Loaded and clears busy; Shown then calls FormLoaded once, which sets
' the title, locks the toolbar, writes shortcut tooltips and calls FormLoadedDataView. Shortcuts
' fire only while the matching toolbar and tool are visible and enabled. With Option Compare Text,
' every string Select Case and comparison here ignores case, including the form-name and tool-key
' matches.
Option Compare Text

Imports JalnoRen.Interfaces
Imports NortaNix
Imports Infragistics.Win.UltraWinToolbars


<CLSCompliant(False)> _
Public Class frmMiscBase

#Region "Declarations"

    ''' <summary>
    ''' Business object supplied from outside through BusLayer; inside this class only that property
    ''' touches it.
    ''' </summary>
    Protected mBusLayer As IBusiness
    ''' <summary>
    ''' Set to True by MenuBarProperties when a toolbar whose key is Record or Process is present in
    ''' barMenu.
    ''' </summary>
    Private ToolBarExists_mnuRecord, ToolBarExists_mnuProcess As Boolean

#End Region

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Properties"

    ''' <summary>
    ''' Plain get/set over mBusLayer with no validation, so Nothing is accepted and handed back
    ''' unchanged.
    ''' </summary>
    Public Property BusLayer() As IBusiness

        Set(ByVal value As IBusiness)
            mBusLayer = value
        End Set

        Get
            Return mBusLayer
        End Get

    End Property

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Shown comes after Load, so Loaded is already True when FormLoaded checks it here.
    ''' </summary>
    Private Sub frmMiscBase_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' In the designer no data or toolbar setup should run, so each event handler returns at
        ' once.
        If Me.DesignMode Then Exit Sub

        FormLoaded()

    End Sub

    ''' <summary>
    ''' Checked by DeleteQuestion; it starts False, so deletes go on to the confirmation prompt
    ''' unless something sets it.
    ''' </summary>
    Private bolReadOnly As Boolean = False

    ''' <summary>
    ''' Clears the busy state before asking FormCancelClosing, so the form is not left busy when the
    ''' close is refused.
    ''' </summary>
    Private Sub frmMiscBase_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If Me.DesignMode Then Exit Sub

        Me.FormBusy(False)

        ' Any True result, including the one FormCancelClosing returns after logging its own
        ' exception, keeps the form open.
        If FormCancelClosing() = True Then
            e.Cancel = True
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Any exception from ToolBarSettings is only logged; the Finally still sets Loaded and clears
    ''' busy, so Shown still runs FormLoaded.
    ''' </summary>
    Private Sub frmBase_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            FormBusy(True, "Loading...")
            ' Runs before Loaded is True and before MenuBarProperties, so the visibility it sets
            ' is already in place when tooltips are written later.
            ToolBarSettings()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally

            ' FormLoaded refuses to run until this flag is set, which ties it to Load having
            ' finished.
            Me.Loaded = True
            FormBusy(False, "")
        End Try

    End Sub

    ''' <summary>
    ''' Default lets the form close; overrides return True to keep it open. In design mode the
    ''' function exits with its default value, False.
    ''' </summary>
    Public Overridable Function FormCancelClosing() As Boolean

        Try
            If Me.DesignMode Then Exit Function
            FormCancelClosing = False
        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
            FormCancelClosing = True
        End Try

    End Function

    ''' <summary>
    ''' Makes FormLoaded run its body only once, even if Shown is raised again.
    ''' </summary>
    Private m_bolLoadedCalled As Boolean

    ''' <summary>
    ''' Needs both Loaded and the once-only flag; the flag is set before any work, so a failure
    ''' part-way through is logged and never retried.
    ''' </summary>
    Protected Sub FormLoaded()

        Try
            If Me.DesignMode Then Exit Sub
            If Me.Loaded = False Then Exit Sub
            If m_bolLoadedCalled = True Then Exit Sub
            m_bolLoadedCalled = True

            ' An empty FormText leaves whatever title the form already has.
            If Me.FormText <> "" Then Me.Text = Me.FormText

            MenuBarProperties()

            FormLoadedDataView(True)

        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub


#End Region

#Region "Key Events"

    ''' <summary>
    ''' Stops the system beep for keys the form handles itself: Enter, Escape and the Ctrl+F, Ctrl+N
    ''' and Ctrl+S control characters. Other characters pass through.
    ''' </summary>
    Private Sub frmMaint_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        If Me.DesignMode Then Exit Sub

        Try

            Select Case e.KeyChar
                ' Chr(Keys.Enter) is Chr(13); a control whose AcceptsReturn is True keeps the
                ' Enter character, for example a multi-line text box.
                Case Chr(Keys.Enter)
                    If TypeOf Me.ActiveControl() Is ISasControls Then
                        If DirectCast(Me.ActiveControl(), ISasControls).AcceptsReturn = True Then Exit Sub
                    End If
                    e.Handled = True ' Take away the beep.
                Case Chr(Keys.Escape)
                    e.Handled = True ' Take away the beep.
                ' Ctrl+F, Ctrl+N and Ctrl+S arrive as characters 6, 14 and 19; this empty case
                ' drops out of the Select to the shared e.Handled line below.
                Case Chr(6), Chr(14), Chr(19) ' Ctrl+F, Ctrl+N, Ctrl+S
                ' Any other character is left to the control untouched.
                Case Else
                    Exit Sub
            End Select

            e.Handled = True ' Take away the beep.
        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Maps keys to toolbar actions; the Finally always clears busy, even after an Exit Sub inside
    ''' the Try, such as after the FormBusy(True) set for Ctrl+F.
    ''' </summary>
    Private Sub frmMaint_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If Me.DesignMode Then Exit Sub

        Try

            ' True if either the event or the current modifier state shows Ctrl held down.
            If e.Control Or (ModifierKeys And Keys.Control) <> 0 Then
                '--> Control key.

                If e.KeyCode = Keys.F Then
                    ' The active control gets the first chance at Ctrl+F; only if it does not take
                    ' the search does the toolbar Find run below.
                    Dim ctl As Control = ActiveControl()
                    Me.FormBusy(True)
                    If SearchHandled(ctl) = True Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If

                ' Record shortcuts work only while the Record toolbar is shown, and each needs its
                ' tool both visible and enabled, so a hidden or disabled tool makes the key do
                ' nothing.
                If barMenu.Toolbars(ToolBars.Record.ToString).Visible = True Then

                    Select Case e.KeyCode
                        Case Keys.F
                            If barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = True And _
                            barMenu.Tools(Tools.Find.ToString).SharedProps.Enabled = True Then
                                e.Handled = True
                                Record(Tools.Find.ToString)
                            End If
                        Case Keys.S
                            If barMenu.Tools(Tools.Save.ToString).SharedProps.Visible = True And _
                            barMenu.Tools(Tools.Save.ToString).SharedProps.Enabled = True Then
                                e.Handled = True
                                Record(Tools.Save.ToString)
                            End If
                        Case Keys.D
                            If barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = True And _
                            barMenu.Tools(Tools.Delete.ToString).SharedProps.Enabled = True Then
                                e.Handled = True
                                Record(Tools.Delete.ToString)
                            End If
                        Case Keys.F9
                    End Select

                End If

                ' Ctrl+E runs Execute under the same rule, using the Process toolbar.
                If barMenu.Toolbars(ToolBars.Process.ToString).Visible = True Then
                    Select Case e.KeyCode
                        Case Keys.E
                            If barMenu.Tools(Tools.Execute.ToString).SharedProps.Visible = True And _
                            barMenu.Tools(Tools.Execute.ToString).SharedProps.Enabled = True Then
                                e.Handled = True
                                Process(Tools.Execute.ToString)
                            End If
                    End Select

                End If

            Else 'Not a control key.

                ' Alt or Shift combinations without Ctrl are never handled here.
                If e.Alt Then Exit Sub
                If e.Shift Then Exit Sub

                Select Case e.KeyCode
                    Case Keys.Enter
                        If TypeOf Me.ActiveControl() Is ISasControls Then
                            If DirectCast(Me.ActiveControl(), ISasControls).AcceptsReturn = True Then Exit Sub
                        End If

                        ' EnterIntoTab wins over SaveOnEnter: Enter becomes a Tab and nothing is
                        ' saved. Only when EnterIntoTab is off and SaveOnEnter is on does Enter
                        ' run SaveAndClear, if that tool is visible and enabled.
                        If NortaNix.SystemSettings.EnterIntoTab = True Then
                            SendKeys.Send(vbTab)
                            Exit Sub
                        ElseIf NortaNix.SystemSettings.SaveOnEnter = True Then
                            If barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = True AndAlso _
                            barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Enabled = True Then
                                e.Handled = True
                                Record(Tools.SaveAndClear.ToString)
                            End If
                        End If
                    ' F1 opens help only if HelpTopic returns a non-empty topic for the active
                    ' control; otherwise the key goes on to the toolbar checks below.
                    Case Keys.F1
                        Dim ctlHelp As Control = ActiveControl
                        Dim strTopic As String = HelpTopic(ctlHelp)
                        ' With text comparison, any non-empty string is greater than "", so this
                        ' reads as "has a topic".
                        If strTopic > "" Then
                            MyBase.HelpOpts(strTopic)
                            e.Handled = True
                            Exit Sub
                        End If
                End Select

                ' Escape is tested against the Process toolbar first and then the Record toolbar;
                ' with both toolbars visible and both cancel tools enabled, one Escape runs
                ' ProcessCancel and then RecordCancel.
                If barMenu.Toolbars(ToolBars.Process.ToString).Visible = True Then
                    Select Case e.KeyCode
                        Case Keys.Escape
                            If barMenu.Tools(Tools.ProcessCancel.ToString).SharedProps.Visible = True And _
                            barMenu.Tools(Tools.ProcessCancel.ToString).SharedProps.Enabled = True Then
                                e.Handled = True
                                Process(Tools.ProcessCancel.ToString)
                            End If
                    End Select
                End If

                If barMenu.Toolbars(ToolBars.Record.ToString).Visible = True Then
                    Select Case e.KeyCode
                        Case Keys.F9
                            If barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = True And _
                            barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Enabled = True Then
                                e.Handled = True
                                Record(Tools.SaveAndClear.ToString)
                            End If
                        Case Keys.Escape
                            If barMenu.Tools(Tools.Cancel.ToString).SharedProps.Visible = True And _
                            barMenu.Tools(Tools.Cancel.ToString).SharedProps.Enabled = True Then
                                e.Handled = True
                                Record(Tools.Cancel.ToString)
                            End If
                    End Select
                End If

            End If

        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            ' Runs on every path out of the handler, so busy set for Ctrl+F never outlives the
            ' keystroke.
            Me.FormBusy(False)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True when the control, or the control that hosts it, reports that it handled the
    ''' search itself; Nothing and other control types give False.
    ''' </summary>
    Private Function SearchHandled(ByVal ctl As Control) As Boolean

        Try
            If ctl Is Nothing Then Return False
            ' Embedded editors are checked through their parent, since the ISasControls wrapper is
            ' the parent and not the focused inner editor.
            If TypeOf ctl Is ISasControls Then
                If DirectCast(ctl, ISasControls).SearchHandled = True Then Return True
            ElseIf TypeOf ctl Is Infragistics.Win.IEmbeddedControl Then
                If TypeOf ctl.Parent Is ISasControls Then
                    If DirectCast(ctl.Parent, ISasControls).SearchHandled = True Then Return True
                End If
            ElseIf TypeOf ctl Is SplitContainer Then
                Dim spc As SplitContainer = DirectCast(ctl, SplitContainer)
                ' Recurses into the split container's own active control, so nested containers are
                ' followed down to the focused leaf.
                Return SearchHandled(DirectCast(ctl, SplitContainer).ActiveControl)
            End If
        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

        Return False

    End Function


#End Region

#Region "Loaded"

    ''' <summary>
    ''' Records whether form data is loaded and clears busy; overrides can load data and then call
    ''' this to end the busy state.
    ''' </summary>
    Protected Overridable Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

        Me.bolFormDataIsLoaded = FormDataIsLoaded

        FormBusy(False, "")

    End Sub

    ''' <summary>
    ''' Reads come from the form's imgList component, while writes go to the inherited ImageList
    ''' property.
    ''' </summary>
    Public Overrides Property ImageList() As System.Windows.Forms.ImageList
        Get
            Return imgList
        End Get
        Set(ByVal value As System.Windows.Forms.ImageList)
            MyBase.ImageList = value
        End Set
    End Property

    ''' <summary>
    ''' Uses the configured colour only when one is set; otherwise the form keeps its own colours.
    ''' </summary>
    Protected Overrides Sub FormBackColor()

        If NortaNix.SystemSettings.Backcolor.HasValue Then

            Me.BackColor = Color.FromArgb(NortaNix.SystemSettings.Backcolor)
            ' Only direct children that contain other controls, such as panels, are recoloured;
            ' leaf controls such as text boxes keep their colour.
            For Each ctl As Control In Me.Controls
                If ctl.HasChildren = True Then ctl.BackColor = Me.BackColor
            Next

        End If

    End Sub

#End Region

    ''' <summary>
    ''' Read by ToolBarSettings during Load to show or hide the PrintGrid tool, so it must be set
    ''' before Load.
    ''' </summary>
    Private bolShowPrintGrid As Boolean
    <System.ComponentModel.DefaultValue(False)> _
    <System.ComponentModel.Category("Child Properties")> _
    <System.ComponentModel.Description("Show the Print Grid option under File.")> _
    <System.ComponentModel.Browsable(True)> _
    Public Property ShowPrintGrid() As Boolean

        Set(ByVal value As Boolean)
            bolShowPrintGrid = value
        End Set

        Get
            Return bolShowPrintGrid
        End Get

    End Property

    ''' <summary>
    ''' Dispatches by the tool's Category text, so a tool's category must match a Categories name;
    ''' unmatched categories go to ModuleSpecificOptions.
    ''' </summary>
    Private Sub barMenu_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles barMenu.ToolClick

        Try
            ' Moving focus to the form and calling ValidateControl on an ISasControls commits the
            ' value being edited before the action runs.
            Me.Focus()
            StatusMessage("")

            If TypeOf Me.ActiveControl() Is ISasControls Then
                DirectCast(Me.ActiveControl(), ISasControls).ValidateControl()
            End If

            ' Hidden tools never act, even if a click event still arrives.
            If e.Tool.SharedProps.Visible = False Then Exit Sub

            Select Case e.Tool.SharedProps.Category
                Case frmMiscBase.Categories.File.ToString
                    FileOpts(e)
                Case frmMiscBase.Categories.Help.ToString
                    HelpOpts(e.Tool.Key)
                Case frmMiscBase.Categories.Options.ToString
                    Options(e)
                Case frmMiscBase.Categories.Process.ToString
                    Process(e)
                ' Reports and Rights categories are matched here only so that they do nothing
                ' instead of reaching ModuleSpecificOptions.
                Case frmMiscBase.Categories.Reports.ToString
                Case frmMiscBase.Categories.Rights.ToString
                Case frmMiscBase.Categories.Record.ToString
                    Record(e)
                Case frmMiscBase.Categories.Search.ToString
                    SearchOpts(e)
                Case frmMiscBase.Categories.Settings.ToString
                    SettingsOpts(e)
                Case Else
                    ModuleSpecificOptions(e)
            End Select

        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Stops users from customising, hiding or floating toolbars, and writes tooltips that name the
    ''' shortcuts KeyDown handles.
    ''' </summary>
    Private Sub MenuBarProperties()

        Try

            barMenu.ToolbarSettings.AllowCustomize = Infragistics.Win.DefaultableBoolean.False
            barMenu.ToolbarSettings.AllowHiding = Infragistics.Win.DefaultableBoolean.False
            barMenu.ToolbarSettings.AllowFloating = Infragistics.Win.DefaultableBoolean.False

            barMenu.ImageTransparentColor = Color.Silver

            ' Toolbars are matched by key; a toolbar without a Record or Process key gets no
            ' tooltips, and an exception from any tool lookup is logged and ends the loop.
            For Each tbToolbar As UltraToolbar In barMenu.Toolbars

                Select Case tbToolbar.Key

                    Case frmMiscBase.ToolBars.mnuMain.ToString

                    Case frmMiscBase.ToolBars.Process.ToString
                        ToolBarExists_mnuProcess = True
                        barMenu.Tools(Tools.Execute.ToString).SharedProps.ToolTipText = "Execute (Ctrl+E)"
                        barMenu.Tools(Tools.ProcessCancel.ToString).SharedProps.ToolTipText = "Cancel (Escape)"

                    Case frmMiscBase.ToolBars.Record.ToString
                        ToolBarExists_mnuRecord = True
                        barMenu.Tools(Tools.Find.ToString).SharedProps.ToolTipText = "Find (Ctrl+F)"
                        barMenu.Tools(Tools.Save.ToString).SharedProps.ToolTipText = "Save (Ctrl+S)"
                        barMenu.Tools(Tools.Delete.ToString).SharedProps.ToolTipText = "Delete (Ctrl+D)"
                        barMenu.Tools(Tools.Cancel.ToString).SharedProps.ToolTipText = "Cancel (Escape)"
                        barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.ToolTipText = "Save and Clear (F9)"

                End Select
            Next
        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Starts from general tool visibility and then applies fixed layouts chosen by the form's
    ''' Name, which matches case-insensitively. Override to add a layout for a new form.
    ''' </summary>
    Protected Overridable Sub ToolBarSettings()

        Try
            ' Reports is hidden for every form here, whatever the designer set.
            barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = ShowPrintGrid
            barMenu.Tools(Tools.Reports.ToString).SharedProps.Visible = False


            ' A name with no case keeps its designer layout. For example, a form named
            ' frmSpreadSearch shows Process but hides Execute, so Ctrl+E does nothing there
            ' because KeyDown needs Execute visible.
            Select Case Me.Name
                Case "frmPrintGrid"
                    barMenu.Toolbars(ToolBars.Record.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.Search.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.Process.ToString).Visible = True
                    barMenu.Tools(Tools.PrinterSetup.ToString).SharedProps.Visible = True
                Case "frmEmailLogin"
                    barMenu.Toolbars(ToolBars.Record.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.Search.ToString).Visible = False
                Case "frmSearch"
                    barMenu.Toolbars(ToolBars.Record.ToString).Visible = False
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Export.ToString).SharedProps.Visible = True

                Case "frmDebug", "frmDataViewer"
                    barMenu.Toolbars(ToolBars.Record.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.Search.ToString).Visible = False

                Case "frmRwFormats", "frmRwSubreports", "frmRwTextEditor", "frmSelect"
                    barMenu.Toolbars(ToolBars.Search.ToString).Visible = False
                    barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                Case "frmRwExport"
                    barMenu.Toolbars(ToolBars.Record.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.Search.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.Process.ToString).Visible = True
                Case "frmSpreadSearch"
                    barMenu.Toolbars(ToolBars.Record.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.Search.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.Process.ToString).Visible = True
                    barMenu.Tools(Tools.Execute.ToString).SharedProps.Visible = False
                Case "frmFaSubClassReplacementOptions"
                    barMenu.Toolbars(ToolBars.Record.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.Search.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.Process.ToString).Visible = True
                Case "frmUpload"
                    barMenu.Toolbars(ToolBars.Record.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.Search.ToString).Visible = False

                Case Else

            End Select

            ' With no help namespace the Help tool is hidden; F1 in KeyDown still depends only on
            ' HelpTopic.
            If HelpNameSpace = "" Then
                barMenu.Tools(Tools.Help.ToString).SharedProps.Visible = False
            End If

        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Protected Overridable Sub SettingsOpts(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
    End Sub

    Protected Overridable Sub SearchOpts(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
    End Sub

    ''' <summary>
    ''' Handles the four File tools itself and sends any other File tool key to
    ''' ModuleSpecificOptions.
    ''' </summary>
    Private Sub FileOpts(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Select Case e.Tool.Key
            Case Tools.PrinterSetup.ToString
                PrinterSetup()
            Case Tools.PrintScreen.ToString
                PrintScreen()
            Case Tools.PrintGrid.ToString
                PrintGrid()
            Case Tools.Close.ToString
                FileClose()
            Case Else
                ModuleSpecificOptions(e)
        End Select

    End Sub

    ''' <summary>
    ''' By default prints the form with the inherited PrintForm; override for other output.
    ''' </summary>
    Protected Overridable Sub PrintScreen()

        PrintForm()

    End Sub

    Protected Overridable Sub PrintGrid()

    End Sub

    Protected Overridable Sub FileClose()

        Me.Close()

    End Sub

#Region "Process"

    ''' <summary>
    ''' Keyboard path from KeyDown; ToolClick uses the overload that takes event args, which
    ''' forwards the key here, so overriding this one covers both.
    ''' </summary>
    Protected Overridable Sub Process(ByVal ToolKey As String)

        Try

            Select Case ToolKey
                Case Tools.Execute.ToString
                    Execute()
                Case Tools.ProcessCancel.ToString
                    ProcessCancel()
            End Select

        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Passes only the tool key, so every Process action goes through the string overload.
    ''' </summary>
    Protected Overridable Sub Process(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Process(e.Tool.Key)

    End Sub

    Protected Overridable Sub Execute()

    End Sub

    ''' <summary>
    ''' Sets FormCanceled before closing so code that reads it after the close can tell a cancel
    ''' from a normal finish.
    ''' </summary>
    Protected Overridable Sub ProcessCancel()

        Me.FormCanceled = True
        Me.FormClose(True)

    End Sub

#End Region

#Region "Record"

    ''' <summary>
    ''' Keyboard path from KeyDown. The event-args overload below has its own copy of this switch,
    ''' so a change to one path does not reach the other.
    ''' </summary>
    Protected Overridable Sub Record(ByVal ToolKey As String)

        Try

            Select Case ToolKey
                Case Tools.Find.ToString
                    RecordFind()
                Case Tools.Save.ToString
                    RecordSave(False)
                Case Tools.Delete.ToString
                    If DeleteQuestion() = True Then RecordDelete()
                Case Tools.Cancel.ToString
                    RecordCancel()
                Case Tools.SaveAndClear.ToString
                    RecordSave(True)
            End Select

        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Toolbar-click path; Delete runs RecordDelete only when DeleteQuestion returns True, and
    ''' SaveAndClear passes True to RecordSave where Save passes False.
    ''' </summary>
    Protected Overridable Sub Record(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Try

            Select Case e.Tool.Key
                Case Tools.Find.ToString
                    RecordFind()
                Case Tools.Save.ToString
                    RecordSave(False)
                Case Tools.Delete.ToString
                    If DeleteQuestion() = True Then RecordDelete()
                Case Tools.Cancel.ToString
                    RecordCancel()
                Case Tools.SaveAndClear.ToString
                    RecordSave(True)
            End Select

        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Protected Overridable Sub RecordFind()

    End Sub

    Protected Overridable Sub RecordSave(ByVal bolAsk As Boolean)

    End Sub

    Protected Overridable Sub RecordDelete()

    End Sub

    Protected Overridable Sub RecordCancel()

    End Sub

    ''' <summary>
    ''' Read-only forms get an explanation and False without being asked; otherwise only a Yes
    ''' answer returns True, and No or closing the box returns False.
    ''' </summary>
    Friend Overridable Function DeleteQuestion() As Boolean

        Dim result As DialogResult

        If Me.bolReadOnly Then
            MessageBox.Show("You don't have rights to delete.", NortaNix.SystemSettings.ApplicationTitle)
            Return False
        End If

        result = MessageBox.Show("Do you want to delete this record?", NortaNix.SystemSettings.ApplicationTitle, _
                                 MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result = Windows.Forms.DialogResult.Yes Then Return True

        Return False

    End Function

#End Region

    ''' <summary>
    ''' Export is the only Options tool handled here; other Options tool keys go to
    ''' ModuleSpecificOptions.
    ''' </summary>
    Protected Overridable Sub Options(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Select Case e.Tool.Key
            Case Tools.Export.ToString
                Export()
            Case Else
                ModuleSpecificOptions(e)
        End Select

    End Sub

    Protected Overridable Sub Export()

    End Sub

    ''' <summary>
    ''' Catch-all for tool categories or keys this class does not know; empty by default, so such
    ''' tools do nothing unless a form overrides it.
    ''' </summary>
    Protected Overridable Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

    End Sub

#Region "Misc Functions"

    ''' <summary>
    ''' The one- and two-argument overloads default to no error icon and an empty tooltip, then all
    ''' end in the three-argument version.
    ''' </summary>
    Protected Overrides Sub StatusMessage(ByVal Message As String)

        StatusMessage(Message, False)

    End Sub

    Protected Overrides Sub StatusMessage(ByVal Message As String, ByVal DisplayErrorIcon As Boolean)

        StatusMessage(Message, DisplayErrorIcon, "")

    End Sub

    ''' <summary>
    ''' Always writes to the first status panel; each call replaces text, tooltip and image, so
    ''' passing False removes an earlier error icon.
    ''' </summary>
    Protected Overrides Sub StatusMessage(ByVal Message As String, ByVal DisplayErrorIcon As Boolean, ByVal ToolTip As String)

        sbStatus.Panels(0).Text = Message
        sbStatus.Panels(0).ToolTipText = ToolTip

        If DisplayErrorIcon Then
            sbStatus.Panels(0).Appearance.Image = Images.CriticalError
        Else
            sbStatus.Panels(0).Appearance.Image = Nothing
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Names must match the Category text of barMenu tools, since ToolClick compares against these
    ''' names as strings.
    ''' </summary>
    Protected Enum Categories
        File
        Help
        Options
        Process
        Record
        Reports
        Rights
        Search
        Settings
    End Enum

    ''' <summary>
    ''' Members count up from zero in order, so StatusMessage is 0 and ReadOnly is 5.
    ''' </summary>
    Protected Enum Panels
        StatusMessage
        [Error]
        Misc1
        Misc2
        Misc3
        [ReadOnly]
    End Enum

    ''' <summary>
    ''' Names are used as toolbar keys in barMenu, so renaming a member breaks the lookups made with
    ''' ToString.
    ''' </summary>
    Protected Enum ToolBars
        mnuMain
        Process
        Record
        Search
        BrowseToolBar
        Common
        Edit
        EditToolBar
        FileToolBar
        ItemListToolBar
        Nav
        SearchToolbar
        SortToolbar
        tlbrBottom
    End Enum

    ''' <summary>
    ''' Names are used as tool keys in barMenu, through Tools(...) lookups and tool-key matches, so
    ''' each member used here must have a tool with the same key.
    ''' </summary>
    Protected Enum Tools
        AboutEVDERELAccounting
        Cancel
        Close
        Contents
        Delete
        DoFilter
        Edit
        EnterBetweenFields
        Execute
        Export
        File
        Filter
        Find
        Help
        HelpWithThisScreen
        Listing
        Options
        PrinterSetup
        PrintGrid
        PrintScreen
        ProcessCancel
        QuickTab
        Reports
        Rights
        Save
        SaveAndClear
        SearchForHelpOn
        SearchNew
        ViewLogFile
        WhatsThisHelp
        btnAdd
        btnEdit
        mnuContactList
    End Enum

End Class
