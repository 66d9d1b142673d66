' Shared form-processing helpers for a maintenance form. They walk control trees to give data
' controls the business layer, data group and form references, and apply permission rights to
' controls and tabs. They also lay out controls and grid columns from a sequence-sorted DataView,
' renumber group rows, and locate forms that are already open. SetBusinessLayer stores key
' controls (entry ID, search clone, processing month, ID controls) in form fields as it recurses,
' so code that reads those fields depends on it having run first. ControlRights tags tabs with
' "R", "N" or a rights name, and TabRights later reads that tag to switch ReadOnlyRights and the
' save tools.
Option Compare Text
Imports System.Reflection.Emit
Imports JalnoRen.SasControls
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Shared
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinToolTip
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinTabControl
Imports JalnoRen.Interfaces
Imports NortaNix
Imports SasBaseClasses
Partial Public Class frmMaint : Inherits SasBaseForm

#Region " Global Declarations "

#Region " ENUMS "
    Friend Enum Categories
        BatchOptions
        File
        Help
        Options
        PinTo
        Process
        Reports
        Rights
        Navigation
        Record
        RunReport
        Search
        Move
    End Enum
    Friend Enum ToolBars
        barSearch
        mnuMain
        mnuMove
        mnuNavigation
        mnuParameters
        mnuProcess
        mnuRecord
        mnuRunReport
        mnuSettings
        mnuWriter
        Move
        mnuMessages
    End Enum
    Protected Enum Panels
        StatusMessage
        [Error]
        Misc1
        Misc2
        Misc3
        [ReadOnly]
        Progress
    End Enum

#End Region

#End Region

#Region "Form Processing Functions"

    ''' <summary>
    ''' Recursively wires a control and its descendants to the form and business layer. Each call
    ''' has its own Try, so an exception in one child is logged and its siblings are still
    ''' processed.
    ''' </summary>
    Protected Sub SetBusinessLayer(ByVal ctl As Control, ByVal DataGroup As String, ByVal BusLayer As IBusiness)
        ' Design mode is skipped so the designer never runs this setup against unbound controls.
        If DesignMode Then Exit Sub
        Try
            ' The first control passed in, usually the root container, becomes ParentContainer,
            ' and recursive calls leave it unchanged.
            If ParentContainer Is Nothing Then
                ParentContainer = ctl
            End If
            If TypeOf ctl Is SuControlParent Then
                With DirectCast(ctl, SuControlParent)
                    ' An empty DataGroup keeps whatever group the control already has, so a root
                    ' call can pass "" and let controls keep their designer settings.
                    If DataGroup <> "" Then .DataGroup = DataGroup
                    .BusLayer = BusLayer
                    .RepeatBar = RepeatBar
                    .OwnerName = Name
                    .SasForm = Me
                    .ToolTipManager = ttManager
                    ' For ID columns, the first control reaching each branch is kept in suEntryID
                    ' and reused afterwards. A composite-key ID only joins combo search; it never
                    ' becomes TopControl or the identity control.
                    If .IDColumn Then
                        If .CompositeKey Then
                            If .SearchImage = SearchImages.Combo Then
                                If suEntryID Is Nothing Then
                                    suEntryID = DirectCast(ctl, SuControlParent)
                                End If
                                SetComboSearch(suEntryID)
                            End If
                        Else
                            ' TopControl is set to suEntryID, which may be an earlier control,
                            ' while the identity control of this control's data control is always
                            ' the current control.
                            If Not .SuDataControl Is Nothing Then
                                If suEntryID Is Nothing Then
                                    suEntryID = DirectCast(ctl, SuControlParent)
                                End If
                                TopControl = suEntryID
                                .SuDataControl.IdentityControl = DirectCast(ctl, SuControlParent)
                                If .SearchImage = SearchImages.Combo Then
                                    SetComboSearch(suEntryID)
                                End If
                            End If
                            ' The search-bar copy is cloned from the first single-key ID control
                            ' only, because it is guarded by suEntryIDSearch being Nothing.
                            ' TabStop is turned off so the clone stays out of the form's tab
                            ' order.
                            If ShowSearchBar AndAlso suEntryIDSearch Is Nothing Then
                                suEntryIDSearch = DirectCast(DirectCast(ctl, SuControlParent).Clone, SuControlParent)
                                suEntryIDSearch.Name = "suEntryIDSearch"
                                suEntryIDSearch.SearchBarControl = True
                                suEntryIDSearch.TabStop = False
                                DirectCast(mainMenuBar.Tools(Tools.SearchControlContainer.ToString), ControlContainerTool).Control = suEntryIDSearch
                            End If
                        End If
                    ' The processing-month control is also first-wins, so only the earliest one
                    ' found in tree order is remembered.
                    ElseIf .DataFieldName = SU.Fields.ProcessingMonth Then
                        If suProcessingMonth Is Nothing Then
                            suProcessingMonth = DirectCast(ctl, SuControlParent)
                        End If
                    End If
                    ' Unlike suEntryID, these assignments are not guarded, so the last matching
                    ' control visited wins. Under Option Compare Text the label match ignores
                    ' case.
                    Select Case .LabelText
                        Case "Employee ID"
                            suEmployeeIDControl = DirectCast(ctl, SuControlParent)
                        Case "Vendor ID"
                            suVendorIDControl = DirectCast(ctl, SuControlParent)
                        Case "Chart of Account Number"
                            suCOAControl = DirectCast(ctl, SuControlParent)
                    End Select
                End With
            ElseIf TypeOf ctl Is SuGrid Then
                ' Grids get the system back colour through their own SetBackColor, but no
                ' OwnerName, unlike the other control kinds.
                With DirectCast(ctl, SuGrid)
                    If DataGroup <> "" Then .DataGroup = DataGroup
                    .BusLayer = BusLayer
                    .RepeatBar = RepeatBar
                    .SasForm = Me
                    .SetBackColor(NortaNix.SystemSettings.Backcolor)
                    .ToolTipManager = ttManager
                End With
            ElseIf TypeOf ctl Is ISasControls Then
                With DirectCast(ctl, ISasControls)
                    If DataGroup <> "" Then .DataGroup = DataGroup
                    .BusLayer = BusLayer
                    .OwnerName = Name
                    .SasForm = Me
                End With
            End If

            ' The back colour is applied to every control that has children, including
            ' SuControlParent and SuGrid, and only when the system setting has a value.
            If ctl.HasChildren Then
                If NortaNix.SystemSettings.Backcolor.HasValue Then
                    ctl.BackColor = System.Drawing.Color.FromArgb(NortaNix.SystemSettings.Backcolor.Value)
                End If
                ' Composite controls and grids are not descended into; their inner controls are
                ' handled by the control itself. Only plain containers are recursed.
                If Not TypeOf ctl Is SuControlParent AndAlso Not TypeOf ctl Is SuGrid Then
                    Dim Ctrls As Control
                    For Each Ctrls In ctl.Controls
                        SetBusinessLayer(Ctrls, DataGroup, BusLayer)
                    Next
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Registers a splitter once by name, creating the dictionary on first use. A second splitter
    ''' with an existing name is ignored entirely, so it is neither reset nor given SasForm. Any
    ''' exception is swallowed.
    ''' </summary>
    Protected Sub AddSplitterToCollection(ByVal spl As suSplitter)
        Try
            If Splitters Is Nothing Then
                Splitters = New Dictionary(Of String, ISuSplitter)
            End If
            If Not Splitters.Keys.Contains(spl.Name) Then
                Splitters.Add(spl.Name, DirectCast(spl, ISuSplitter))
                spl.ResetSplitterMoved()
                spl.SasForm = Me
            End If
        Catch ex As System.Exception

        End Try
    End Sub
    ''' <summary>
    ''' Gives a search button the ninth image (index 9) from imgList as a stretched background, with
    ''' silver pixels made transparent, plus a tooltip naming the Ctrl+F shortcut. Failures are
    ''' swallowed, leaving the button unchanged.
    ''' </summary>
    Protected Sub SearchButtonProperties(ByVal cmdSearch As System.Windows.Forms.Button)
        Try
            Dim bmp As System.Drawing.Bitmap = DirectCast(imgList.Images(9), Drawing.Bitmap)
            bmp.MakeTransparent(System.Drawing.Color.Silver)
            cmdSearch.BackgroundImage = bmp
            cmdSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch

            ttManager.GetUltraToolTip(cmdSearch)
            With ttManager.GetUltraToolTip(cmdSearch)
                .ToolTipText = "Find (Ctrl + F)"
            End With

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Recursively makes controls non-editable. An ISasControls is switched off and not descended
    ''' into; any other container is searched. The Try wraps the whole loop, so an exception skips
    ''' the remaining siblings at that level.
    ''' </summary>
    Protected Overridable Sub ControlRightsReadOnly(ByVal ParentControl As Control)
        Dim ctl As Control
        Try
            For Each ctl In ParentControl.Controls
                If TypeOf ctl Is ISasControls Then
                    DirectCast(ctl, ISasControls).Editable = False
                ElseIf ctl.HasChildren Then
                    ControlRightsReadOnly(ctl)
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The base lookup finds nothing, so derived forms must override it to resolve a control by
    ''' name.
    ''' </summary>
    Protected Overridable Function GetControl(ByVal ControlName As String) As Control
        Return Nothing
    End Function
    ''' <summary>
    ''' Applies one permission to a control. ReadOnly disables editing and recurses into containers.
    ''' NoRights hides plain containers, though a control without children stays visible. Any other
    ''' value only affects tab pages. A tab page's tab is always shown or hidden and tagged, and
    ''' TabRights later reads that tag.
    ''' </summary>
    Protected Overridable Sub ControlRights(ByVal ctl As Control, ByVal Rights As SU.LookUpValues.PermissionTypes)
        Dim Tab As UltraTab
        Try
            If ctl Is Nothing Then Exit Sub
            Select Case Rights
                Case SU.LookUpValues.PermissionTypes.ReadOnly
                    If TypeOf ctl Is ISasControls Then
                        DirectCast(ctl, ISasControls).Editable = False
                    End If
                    If TypeOf ctl Is UltraTabPageControl Then
                        Tab = DirectCast(ctl, UltraTabPageControl).Tab
                        Tab.Visible = True
                        Try
                            Tab.Tag = Nothing
                        Catch ex As Exception
                        End Try
                        ' "R" is the tag TabRights checks to switch the form into read-only mode
                        ' when this tab is selected.
                        Tab.Tag = "R"
                        Tab = Nothing
                    ElseIf ctl.HasChildren Then
                        ControlRightsReadOnly(ctl)
                    End If
                Case SU.LookUpValues.PermissionTypes.NoRights
                    If TypeOf ctl Is UltraTabPageControl Then
                        Tab = DirectCast(ctl, UltraTabPageControl).Tab
                        Tab.Visible = False
                        Try
                            Tab.Tag = Nothing
                        Catch ex As Exception
                        End Try
                        ' The tab is hidden, and its "N" tag counts as not read-only in TabRights.
                        Tab.Tag = "N"
                        Tab = Nothing
                    ElseIf ctl.HasChildren Then
                        ctl.Visible = False
                    End If
                Case Else
                    If TypeOf ctl Is UltraTabPageControl Then
                        Tab = DirectCast(ctl, UltraTabPageControl).Tab
                        Tab.Visible = True
                        Try
                            Tab.Tag = Nothing
                        Catch
                        End Try
                        ' The permission's enum name is stored, and since it is not "R", TabRights
                        ' treats this tab as editable.
                        Tab.Tag = Rights.ToString
                        Tab = Nothing
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Syncs the form's read-only state with the selected tab's tag; supervisors are never
    ''' affected. An untagged tab restores the state the form was loaded with. ShowSaveTools is
    ''' called only when the state actually changes. Example: on a form loaded editable, selecting a
    ''' tab tagged "R" turns ReadOnlyRights from False to True and calls ShowSaveTools(False, True).
    ''' </summary>
    Protected Overridable Sub TabRights(ByVal tab As UltraTab)
        Try
            If Not NortaNix.SystemSettings.Supervisor Then
                If tab.Tag Is Nothing Then
                    If ReadOnlyRights <> _FormLoadedAsReadOnly Then
                        ReadOnlyRights = _FormLoadedAsReadOnly
                        ShowSaveTools(Not ReadOnlyRights, Not _FormLoadedAsReadOnly)
                    End If
                ElseIf ReadOnlyRights <> (tab.Tag.ToString = "R") Then
                    ReadOnlyRights = tab.Tag.ToString = "R"
                    ShowSaveTools(Not ReadOnlyRights, Not _FormLoadedAsReadOnly)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Returns the first open form whose Name matches, ignoring case under Option Compare Text, or
    ''' Nothing if none matches.
    ''' </summary>
    Protected Function GetLoadedForm(ByVal FormName As String) As Form
        For Each loadedForm As Form In My.Application.OpenForms
            If loadedForm.Name = FormName Then Return loadedForm

        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Restores a minimized form before bringing it forward, so the user sees it at normal size.
    ''' Returns False when no open form has that name.
    ''' </summary>
    Public Shared Function ShowLoadedForm(ByVal FormName As String) As Boolean
        For Each loadedForm As Form In My.Application.OpenForms
            If loadedForm.Name = FormName Then
                If loadedForm.WindowState = FormWindowState.Minimized Then
                    loadedForm.WindowState = FormWindowState.Normal
                End If
                loadedForm.BringToFront()
                loadedForm.Focus()
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Keys of zero or below return Nothing at once. Only SasBaseForm instances are compared by
    ''' BatchKey. This overload focuses the form but does not call BringToFront.
    ''' </summary>
    Public Shared Function ShowLoadedForm(ByVal SelectedBatchKey As Integer) As SasBaseForm
        Try
            If SelectedBatchKey <= 0 Then Return Nothing
            For Each loadedForm As Form In My.Application.OpenForms
                If TypeOf loadedForm Is SasBaseClasses.SasBaseForm AndAlso DirectCast(loadedForm, SasBaseClasses.SasBaseForm).BatchKey = SelectedBatchKey Then
                    If loadedForm.WindowState = FormWindowState.Minimized Then
                        loadedForm.WindowState = FormWindowState.Normal
                    End If
                    loadedForm.Focus()
                    Return DirectCast(loadedForm, SasBaseClasses.SasBaseForm)
                End If
            Next
        Catch ex As Exception

        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Lays out controls from a DataView, with rows sorted by sequence number; setting the sort
    ''' changes the caller's view. Rows whose control cannot be found are skipped. A positive
    ''' sequence shows the control, stacks it below the previous one and gives it the next tab
    ''' index. Example: intTop 10 with heights 20 and 25 places the controls at 10 and 30.
    ''' </summary>
    Protected Overridable Sub SetDisplayOptions(ByVal dv As DataView, ByVal ParentControl As Control, ByVal intTop As Integer, ByVal intTabIndex As Integer, ByVal Required As Boolean, ByVal LabelFieldName As String)
        Dim thisControl As Control
        Dim intRow As Integer
        Dim strLabel As String

        Try
            thisControl = Nothing
            dv.Sort = SU.Fields.SequenceNumber.ToString
            For intRow = 0 To dv.Count - 1
                thisControl = GetControl(ParentControl, dv(intRow).Row(SU.Fields.ControlName.ToString).ToString)
                If thisControl Is Nothing Then Continue For
                ' A sequence of zero or less hides the control. When Required is True its required
                ' flag is also cleared, so a hidden field cannot block validation.
                If EVDEREL.EVDERELNumbers.IntegerValue(dv(intRow).Row, SU.Fields.SequenceNumber.ToString) > 0 Then
                    thisControl.Visible = True
                    thisControl.TabIndex = intTabIndex
                    thisControl.Top = intTop
                    strLabel = EVDEREL.EVDERELStrings.StringValue(dv(intRow).Row, LabelFieldName)
                    If TypeOf thisControl Is SasControls.SuControlParent Then
                        With DirectCast(thisControl, SasControls.SuControlParent)
                            ' An empty label in the row keeps the control's existing caption.
                            If strLabel > "" Then .LabelText = strLabel
                            ' Required is applied from the row only when the caller asks for it,
                            ' otherwise the control's flag is left untouched.
                            If Required Then
                                .Required = EVDEREL.EVDERELMisc.BooleanValue(dv(intRow).Row, SU.Fields.Required.ToString)
                            End If
                        End With
                    ElseIf TypeOf thisControl Is SasControls.SuCheckBox Then
                        With DirectCast(thisControl, SasControls.SuCheckBox)
                            If strLabel > "" Then .Text = strLabel
                        End With

                    End If
                    intTop = intTop + thisControl.Height
                    intTabIndex += 1
                Else
                    thisControl.Visible = False
                    If TypeOf thisControl Is SasControls.SuControlParent Then
                        With DirectCast(thisControl, SasControls.SuControlParent)
                            If Required Then
                                .Required = False
                            End If
                        End With
                    End If
                End If
            Next
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Arranges grid columns from a sequence-sorted DataView. Every band-0 column except
    ''' FirstColumn is first set hidden. Rows with a positive sequence are then positioned one after
    ''' another following FirstColumn, auto-sized and given their header from DisplayColumn.
    ''' Example: with FirstColumn at position 2 and rows of sequence 1, 2 and 0, the first two
    ''' columns go to positions 3 and 4.
    ''' </summary>
    Protected Overridable Sub SetDisplayOptions(ByVal dv As DataView, ByVal suGrid1 As SuGrid, ByVal FirstColumn As String, ByVal DisplayColumn As String)
        Dim ColumnPosition As Integer
        Dim intRow As Integer
        Dim strColumnName As String

        Try
            dv.Sort = SU.Fields.SequenceNumber.ToString
            With suGrid1
                ColumnPosition = .ColumnVisiblePositionGet(FirstColumn)
                For Each col As UltraGridColumn In suGrid1.DisplayLayout.Bands(0).Columns
                    If col.Key <> FirstColumn Then
                        col.Hidden = True
                    End If
                Next
                For intRow = 0 To dv.Count - 1
                    strColumnName = dv(intRow).Row.Item(SU.Fields.ControlName.ToString).ToString
                    ' CShort fails on a null sequence value. That aborts the remaining rows, and
                    ' the error is logged.
                    If CShort(dv(intRow).Row.Item(SU.Fields.SequenceNumber.ToString)) > 0 Then
                        ColumnPosition += 1
                        .ColumnVisiblePositionSet(strColumnName, ColumnPosition, 0)
                        .ColumnAutoResize(strColumnName, PerformAutoSizeType.VisibleRows, 0)
                        .ColumnHeader(strColumnName, dv(intRow).Row.Item(DisplayColumn).ToString)
                    End If
                Next
                .ColumnSort(3, 0)
            End With

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Protected Overridable Sub ToolClickMove(ByVal e As ToolClickEventArgs)
        'Override in child
    End Sub
    Protected Overridable Sub ToolClickMove(ByVal ToolKey As String)
        'Override in child
    End Sub
    ''' <summary>
    ''' Default filter selecting rows whose TitleName starts with "Group"; derived forms may
    ''' override it.
    ''' </summary>
    Protected Overridable Function MoveRowFilter() As String
        Return SU.Fields.TitleName.ToString & " Like 'Group%' "
    End Function
    ''' <summary>
    ''' Renumbers Group rows in display-sequence order. Each row gets TitleName "Group_NN", with
    ''' "_TT" added when TotalColumns is positive, and DisplaySequence 1 to n. Repair rows with the
    ''' same VendorKey receive the same TitleName. Example: the third group with TotalColumns 4
    ''' becomes "Group_03_04"; with 0 it becomes "Group_03".
    ''' </summary>
    Protected Sub ResetGroups(ByVal ds As DataSet)
        Try
            Dim GroupView As New DataView
            Dim MoveView As New DataView
            GroupView.Table = ds.Tables(SU.Tables.Groups.ToString)
            MoveView.Table = ds.Tables(SU.Tables.Repair.ToString)
            GroupView.Sort = SU.Fields.DisplaySequence.ToString
            GroupView.RowFilter = SU.Fields.TitleName.ToString & " Like 'Group%'"
            Dim intRow As Integer = 1
            For Each drv As DataRowView In GroupView
                Dim intTotal As Integer = EVDEREL.EVDERELNumbers.IntegerValue(drv.Item(SU.Fields.TotalColumns.ToString))
                ' The two-digit format keeps the names sortable as text up to 99 groups.
                Dim strMember As String = "Group_" & intRow.ToString("00")
                If intTotal > 0 Then
                    strMember &= "_" & intTotal.ToString("00")
                End If
                ' The Repair view is refiltered for each group, so only rows belonging to that
                ' group's vendor are renamed.
                MoveView.RowFilter = SU.Fields.VendorKey.ToString & " = " & drv.Item(SU.Fields.VendorKey.ToString).ToString
                drv.BeginEdit()
                drv.Item(SU.Fields.TitleName.ToString) = strMember
                drv.Item(SU.Fields.DisplaySequence.ToString) = intRow
                drv.EndEdit()
                For Each drvm As DataRowView In MoveView
                    drvm.BeginEdit()
                    drvm.Item(SU.Fields.TitleName.ToString) = strMember
                    drvm.EndEdit()
                Next
                intRow = intRow + 1
            Next
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region " Utilities "

    ''' <summary>
    ''' Attaches a generated handler to every public event of the object. Each handler writes "Event
    ''' Name: " plus the event name to the console and returns, which traces the order in which
    ''' events fire. The dynamic method is named after the control, or given an empty name for
    ''' non-controls.
    ''' </summary>
    Protected Sub WireAllEvents(ByVal obj As Object)
        ' Every generated handler takes (Object, EventArgs), and each delegate is created for the
        ' event's own handler type.
        Dim EventTypes As Type() = New Type(1) {GetType(Object), GetType(EventArgs)}
        Dim Events() As System.Reflection.EventInfo = obj.GetType().GetEvents()
        Dim ObjName As String = ""
        If TypeOf obj Is Control Then
            ObjName = DirectCast(obj, Control).Name
        End If
        For Each ei As System.Reflection.EventInfo In Events
            ' Create the dynamic method.
            Dim handler As DynamicMethod = New DynamicMethod(ObjName, Nothing, EventTypes, GetType(System.Windows.Forms.Application))
            ' Generate a method body.
            Dim ilgen As ILGenerator = handler.GetILGenerator()
            ' EmitWriteLine emits a Console.WriteLine call carrying the event name as a constant
            ' string, captured when the handler is generated.
            ilgen.EmitWriteLine("Event Name: " & ei.Name)
            ilgen.Emit(OpCodes.Ret)
            ' Wire the event.
            ei.AddEventHandler(obj, handler.CreateDelegate(ei.EventHandlerType))
        Next
    End Sub

#End Region

#Region " Properties "
#End Region

End Class
