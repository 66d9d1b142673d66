' Supplies the label-layout properties and the search-button behaviour of the shared entry
' control. A click on cmdSearch goes through SearchHandled, which picks an action from
' SearchImage: a web link, the calendar, the calculator, the business-layer search screen, or the
' data control's find-as-you-type search. It marks the parent form busy around the work and clears
' that only if the form was not busy beforehand. SearchScreen hands the cached SearchDataView and
' SearchDataRow to the business layer, keeps the view it gets back, and turns the result into
' SearchCanceled, SearchAdd or SearchEdit events, or a new selected row. The Search*FieldName
' properties hold per-search field overrides that fall back to the control's own key, reference
' and text fields while left at _none, and can be pushed into ValueMember and DisplayMember.
Imports System.ComponentModel
Imports JalnoRen.Interfaces
Imports NortaNix
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win

Partial Public Class SuControlParent
    Inherits System.Windows.Forms.UserControl
    Implements ISasControls, ICloneable

#Region "  Layout  "

#Region "Label"

#Region "Label - Location"

    ''' <summary>
    ''' The getter reads the label's live position, and the setter calls ResizeMe after each move so
    ''' the control's layout is recomputed around the new label position.
    ''' </summary>
    <Category("Label"), _
     Description("Moves the label in the control. (use if label is right or bottom)")> _
    Public Overridable Property LabelLocation() As System.Drawing.Point
        Get
            Return lblEntry.Location
        End Get
        Set(ByVal Value As System.Drawing.Point)
            lblEntry.Location = Value
            ResizeMe()
        End Set
    End Property 'LabelLocation
    ''' <summary>
    ''' Keeps one stored location per LabelPositions value in locLabel. Setting the entry that
    ''' matches the current bytLabelPosition also moves the label at once through the parameterless
    ''' setter, which resizes. Setting any other entry only records it for later, e.g. setting the
    ''' Left entry while the label sits on the Right leaves the label where it is.
    ''' </summary>
    Public Overridable Property LabelLocation(ByVal LabelPosition As LabelPositions) As System.Drawing.Point
        Get
            Return locLabel(LabelPosition)
        End Get
        Set(ByVal Value As System.Drawing.Point)
            locLabel(LabelPosition) = Value
            If LabelPosition = bytLabelPosition Then
                LabelLocation = Value
            End If
        End Set
    End Property 'LabelLocation

#End Region

#Region "Label - Text Align"

    ''' <summary>
    ''' Passes straight through to lblEntry.TextAlign, so nothing is stored here. The DefaultValue
    ''' of MiddleLeft only lets the designer skip serialising that value and reset the property to
    ''' it.
    ''' </summary>
    <Category("Label"), _
     Description("Determines the position of the text within the label."), _
     System.ComponentModel.DefaultValue(GetType(System.Drawing.ContentAlignment), "MiddleLeft")> _
    Public Overridable Property LabelTextAlign() As System.Drawing.ContentAlignment
        Get
            Return lblEntry.TextAlign
        End Get
        Set(ByVal Value As System.Drawing.ContentAlignment)
            lblEntry.TextAlign = Value
        End Set
    End Property

#End Region

#Region "Label - Use Mnemomic"

    ''' <summary>
    ''' Mirrors lblEntry.UseMnemonic, and the property keeps its own spelling. Any caller or
    ''' designer code refers to it by that exact name, so renaming it would break them.
    ''' </summary>
    <Category("Label"), _
     Description("If true the first character preceded by an ampersand(&) will be used as the labels mnemonic key."), _
     System.ComponentModel.DefaultValue(True)> _
    Public Overridable Property UseMnemomic() As Boolean
        Get
            Return lblEntry.UseMnemonic
        End Get
        Set(ByVal Value As Boolean)
            lblEntry.UseMnemonic = Value
        End Set
    End Property 'UseMnemomic

#End Region

#Region "Label - Enabled"

    <Category("Label"), _
     Description("Indicates whether the label is enabled."), _
     System.ComponentModel.DefaultValue(True)> _
    Public Overridable Property LabelEnabled() As Boolean
        Get
            Return lblEntry.Enabled
        End Get
        Set(ByVal Value As Boolean)
            lblEntry.Enabled = Value
        End Set
    End Property

    ''' <summary>
    ''' The font is read and written through a pair of methods rather than a property, so it does
    ''' not show in the designer's property grid. It acts directly on lblEntry.
    ''' </summary>
    Public Function LabelFontGet() As System.Drawing.Font
        Return lblEntry.Font
    End Function
    Public Sub LabelFontSet(ByVal LabelFont As System.Drawing.Font)
        lblEntry.Font = LabelFont
    End Sub

#End Region

#End Region

#Region "Search Button"

    ''' <summary>
    ''' Gives the width reserved for the search button. With HideAndResize only a fixed 20 is kept.
    ''' Otherwise it is the button's own width plus 20, so a 22-wide button reserves 42. Hidden also
    ''' takes this second path, so a hidden button still reserves its space.
    ''' </summary>
    Protected Overridable Function SearchWidth() As Integer
        If SearchImage = SearchImages.HideAndResize Then
            Return 20
        End If

        Return cmdSearch.Width + 20

    End Function

    ''' <summary>
    ''' The repeat bar is shared, so the event reaches every control that handles it. Only the
    ''' control whose Name was registered through RepeatSet reacts, and only while it is both
    ''' Editable and Enabled. Errors are logged and not rethrown.
    ''' </summary>
    Private Sub barRepeat_RepeatButtonClicked(ByVal Sender As Object, ByVal e As RepeatEventArgs) _
        Handles barRepeat.RepeatButtonClicked

        Try
            'Keep on going a button has been pressed
            If e.RepeatControlName = Name And Editable And Enabled Then
                RepeatButtonClicked(Sender, e)
            End If
        Catch ex As Exception
            LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' OriginalText is saved before NewData loads e.PreviousText and is written back afterwards.
    ''' The control therefore still compares against the value it started from, and ValidateControl
    ''' then runs on the repeated text. Derived controls can override this to change what a repeat
    ''' does.
    ''' </summary>
    Protected Overridable Sub RepeatButtonClicked(ByVal Sender As System.Object, ByVal e As RepeatEventArgs)
        Dim theOriginalText As String

        Try
            'Remember the current text
            theOriginalText = OriginalText

            'Change the control to the Previous text
            NewData(e.PreviousText, ValidationCodes.None)

            'Restore the original 
            OriginalText = theOriginalText

            'Revalidate 
            ValidateControl()

        Catch ex As Exception
            LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Registers this control as the repeat bar's target and hands the bar its PreviousText. It
    ''' does nothing when no bar is attached.
    ''' </summary>
    Private Sub RepeatSet()
        Try
            If Not barRepeat Is Nothing Then
                barRepeat.RepeatControlName = Me.Name
                barRepeat.PreviousTextValue = PreviousText
            End If
        Catch ex As Exception
            LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Unlike RepeatSet, this only refreshes the bar's PreviousTextValue while the bar already
    ''' targets this control. It never takes the bar away from another control.
    ''' </summary>
    Private Sub RepeatReset()
        Try
            'Keep on going a button has been pressed
            If Not barRepeat Is Nothing Then
                If barRepeat.RepeatControlName = Me.Name Then
                    barRepeat.PreviousTextValue = PreviousText
                End If
            End If
        Catch ex As Exception
            LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns False at once for a control that is not editable or not enabled, without touching
    ''' the form. The result is assigned in Finally, so a branch that sets the flag and then throws
    ''' still reports True after the exception is logged.
    ''' </summary>
    Public Overridable Function SearchHandled() As Boolean Implements ISasControls.SearchHandled
        Dim bolSearchHandled As Boolean = False
        Dim bolFormEnabled As Boolean

        'If not editable nothing can happen
        If Not Editable Or Not Enabled Then
            Return False
        End If

        ' The flag starts True and is replaced by ParentFormIsBusy only in the Binoculars branch.
        ' Despite its name it holds whether the form was already busy. Finally therefore calls
        ' ParentFormBusy(False) only when this method made an idle form busy.
        bolFormEnabled = True
        Try

            'If we are supposed to do something
            If SearchPerform Then

                'Might be able to get away without modifying the form
                'For instance - summing 
                'So Leave it enabled so the user is free to do what they want
                'They will be able to change the form.

                Select Case SearchImage
                    ' SearchImages values without a case here, such as Hidden, HideAndResize,
                    ' FilterRecords and Tree, fall through and leave the result False.
                    Case SearchImages.Go
                        bolSearchHandled = True
                        WebLink()
                    Case SearchImages.Calendar
                        bolSearchHandled = True
                        CalendarShow()
                    Case SearchImages.Calculator
                        bolSearchHandled = True
                        CalculatorShow("")
                    ' Both list-style images open the business-layer search screen. The
                    ' SearchSelection it returns is discarded here.
                    Case SearchImages.MagnifyingGlass, SearchImages.List
                        bolSearchHandled = True
                        SearchScreen()
                    ' Counts as handled only when a data control is attached. Otherwise nothing
                    ' runs and the result stays False.
                    Case SearchImages.Binoculars
                        'Find as you type
                        If Not dcSuDataControl Is Nothing Then
                            bolSearchHandled = True

                            bolFormEnabled = ParentFormIsBusy

                            ParentFormBusy(True)

                            dcSuDataControl.Search()

                        End If
                End Select

            End If

        Catch ex As Exception
            LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        Finally
            SearchHandled = bolSearchHandled
            'Set the form
            If Not bolFormEnabled Then
                ParentFormBusy(False)
            End If

        End Try
    End Function

    ''' <summary>
    ''' The parent form is held busy for the whole search and released in Finally only if it was
    ''' idle beforehand, so a call made from an already busy form leaves it busy. Only
    ''' SystemException is caught and logged, which ends in None. Any other exception propagates
    ''' after Finally has run.
    ''' </summary>
    Public Function SearchScreen() As SearchSelection
        Dim bolFormBusy As Boolean

        'Remember if the form was busy before or not
        bolFormBusy = Me.ParentFormIsBusy

        Try

            With Me

                'Set my parent form to busy so there is no action until
                'The search is complete
                Me.ParentFormBusy(True, "")

                Dim dvReturnData As DataView
                Dim objRow As DataRow
                Dim objDataSet As DataSet
                Dim eNewEvent As DataEventArgs

                ' The FontType edit type needs no business layer: it opens a FontDialog seeded
                ' with the entry box's font and colour.
                If .EditType = EditTypes.FontType Then
                    Dim objFont As New FontDialog

                    objFont.ShowColor = True
                    objFont.Font = .cEntryBox.Font
                    objFont.Color = .cEntryBox.ForeColor

                    ' On cancel, Exit Try jumps past the With block. Finally restores the busy
                    ' state and the method ends with None.
                    If objFont.ShowDialog <> Windows.Forms.DialogResult.OK Then
                        Exit Try
                    End If

                    'Set the control
                    .TextBoxFontSet(objFont.Font, objFont.Color)
                    ' The font name is recorded as the control's data under
                    ' ValidationCodes.TextBoxFont after the entry box has taken the new font and
                    ' colour.
                    .ChangeData(objFont.Font.Name, ValidationCodes.TextBoxFont)

                    'Set the new Data
                    If Not Me.SuDataControl Is Nothing And Not .SearchBarControl And Not .IgnoreDataChanged Then
                        Me.SuDataControl.DataIsChanged = True
                    End If

                    Return SearchSelection.Change

                Else

                    ' With no business layer there is nothing to search, so None is returned.
                    ' Finally still restores the busy state.
                    If .mBusLayer Is Nothing Then
                        Return SearchSelection.None
                    End If

                    ' The cached view and row go to the business layer's SearchScreen. The view
                    ' variable is written back to SearchDataView afterwards, so whatever it holds
                    ' after the call becomes the cached view for the next search.
                    With .mBusLayer
                        dvReturnData = SearchDataView
                        objRow = SearchDataRow
                        objDataSet = Nothing
                        Dim theReturnData As SearchSelection = .SearchScreen(Me, dvReturnData, objRow)

                        ' The dataset comes from the returned row's table only when a row is
                        ' present. Otherwise Nothing goes into the event arguments.
                        If Not objRow Is Nothing Then
                            objDataSet = objRow.Table.DataSet
                        End If

                        SearchDataView = dvReturnData

                        'Set the return values
                        eNewEvent = New DataEventArgs(theReturnData, objRow, strDataGroup, objDataSet, False)

                        ' None raises SearchCanceled and then reactivates the parent form. Any
                        ' error there is swallowed, including the NullReferenceException thrown
                        ' when ParentForm is Nothing.
                        Select Case theReturnData
                            Case SearchSelection.None
                                'Raise a canceled event
                                RaiseEvent SearchCanceled(Me, eNewEvent)

                                'Re-activate parent form
                                Try
                                    ParentForm.Activate()
                                Catch ex As Exception

                                End Try

                            ' For Add and Edit the data control is told first through SearchField,
                            ' and the event follows. Handlers therefore see the state after the
                            ' data control has acted.
                            Case SearchSelection.Add
                                If Not Me.SuDataControl Is Nothing Then
                                    Me.SuDataControl.SearchField(SearchSelection.Add, objRow, Me)
                                End If

                                RaiseEvent SearchAdd(Me, eNewEvent)

                            Case SearchSelection.Edit
                                If Not Me.SuDataControl Is Nothing Then
                                    Me.SuDataControl.SearchField(SearchSelection.Edit, objRow, Me)
                                End If

                                RaiseEvent SearchEdit(Me, eNewEvent)

                            ' Change only stores the chosen row through SearchDataRow(True) and
                            ' raises no event.
                            Case SearchSelection.Change
                                SearchDataRow(True) = objRow

                        End Select
                        ' Returning from inside Try still runs Finally, so the busy state is
                        ' restored before the caller gets the result.
                        Return theReturnData
                    End With

                End If

            End With
        Catch ex As SystemException
            LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        Finally
            'Restore the busy settings
            If Not bolFormBusy Then
                ParentFormBusy(False)
            End If
        End Try

        ' Reached only after a cancelled FontDialog or a logged SystemException.
        Return SearchSelection.None
    End Function

    Private Sub WebLink()
        Dim strHyperLink As String
        Try
            If Not TextBoxText = "" Then
                strHyperLink = TextBoxText

                'check to see if it contains '//'. if not, put it in.
                If Not strHyperLink.ToLower.Contains("//") Then
                    strHyperLink = "http://" & strHyperLink
                End If

                System.Diagnostics.Process.Start(CType(strHyperLink, String))
            End If
        Catch ex As Exception
            MessageBox.Show("Unable to follow this link.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, _
                                       MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing in design mode or while the parent form is closing. The result of SearchHandled
    ''' is ignored. The data control's current control is set unless this control is on the search
    ''' bar, and SearchClick is raised only if nothing before it threw. Finally always puts the
    ''' parent form's cursor back to Default.
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSearch.Click

        'Don't care about this event in design mode or we are closing the parent form
        If Me.DesignMode Or Me.ParentFormIsClosing Then Exit Sub

        Try
            SearchHandled()
            'If it is the description box and we are finding as we type and we find it
            'Then you won't get to the logic two lines down
            If Not dcSuDataControl Is Nothing And Not SearchBarControl Then
                dcSuDataControl.CurrentControlSet(Me)
            End If


            'Data found raise the click event
            RaiseEvent SearchClick(Me, e)

        Catch ex As Exception
            LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        Finally
            If Not Me.ParentForm Is Nothing Then
                Me.ParentForm.Cursor = System.Windows.Forms.Cursors.Default
            End If
        End Try
    End Sub

    ''' <summary>
    ''' The four Procedure properties are plain stores hidden from the property browser. Their
    ''' "_none" DefaultValue lets the designer skip serialising them while unchanged.
    ''' </summary>
    <Category("SearchButtonExtended"), _
    Description("Enumeration of the procedure called to verify data in the text box."), _
    System.ComponentModel.DefaultValue(GetType(SU.Procedures.LookUp), "_none"),
     Browsable(False)> _
    Public Property ProcedureLookup() As SU.Procedures.LookUp
        Get
            Return intProcedureLookup
        End Get
        Set(ByVal Value As SU.Procedures.LookUp)
            intProcedureLookup = Value
        End Set
    End Property

    <Category("SearchButtonExtended"), _
    Description("Enumeration of the procedure that populates the dropdown."), _
    System.ComponentModel.DefaultValue(GetType(SU.Procedures.Search), "_none"),
    Browsable(False)> _
    Public Property ProcedureComboSearch() As SU.Procedures.Search
        Get
            Return intProcedureComboSearch
        End Get
        Set(ByVal Value As SU.Procedures.Search)
            intProcedureComboSearch = Value
        End Set
    End Property

    <Category("SearchButtonExtended"), _
    Description("Enumeration of the procedure the search button calls."), _
    System.ComponentModel.DefaultValue(GetType(SU.Procedures.Search), "_none"),
     Browsable(False)> _
    Public Property ProcedureSearch() As SU.Procedures.Search
        Get
            Return intProcedureSearch
        End Get
        Set(ByVal Value As SU.Procedures.Search)
            intProcedureSearch = Value
        End Set
    End Property

    <Category("SearchButtonExtended"), _
    Browsable(False), _
    Description("Enumeration of the procedure called if this is the ID field for the form."), _
    System.ComponentModel.DefaultValue(GetType(SU.Procedures.Select), "_none")> _
    Public Property ProcedureSelect() As SU.Procedures.Select
        Get
            Return intProcedureSelect
        End Get
        Set(ByVal Value As SU.Procedures.Select)
            intProcedureSelect = Value
        End Set
    End Property

    ''' <summary>
    ''' The image that will be displayed on the button.
    ''' </summary>
    <Category("SearchButtonExtended"), Description("The picture on the Search Buttton."),
     System.ComponentModel.DefaultValue(GetType(SearchImages), "MagnifyingGlass")> _
    Public Overridable Property SearchImage() As SearchImages
        Get
            Return bytSearchImage
        End Get
        Set(ByVal Value As SearchImages)
            ' Only stores the value: the button's picture and visibility change solely through
            ' SearchImageSet. SearchHandled and SearchWidth read this stored value, so the two can
            ' differ if SearchImageSet is not called.
            bytSearchImage = Value
        End Set
    End Property

    ''' <summary>
    ''' HideAndResize and Hidden both hide the button and resize. They differ only through
    ''' SearchWidth, which reserves 20 for HideAndResize but the button width plus 20 for Hidden.
    ''' Every other value loads its bitmap, makes silver pixels transparent, stretches it over the
    ''' button and shows it. A value with no matching resource leaves the background image empty but
    ''' still shows the button.
    ''' </summary>
    Public Sub SearchImageSet(ByVal Value As SearchImages)
        Try
            Select Case Value
                Case SearchImages.HideAndResize
                    cmdSearch.Visible = False
                    ResizeMe()
                Case SearchImages.Hidden
                    cmdSearch.Visible = False
                    ResizeMe()
                Case Else
                    Dim theImage As Bitmap = Nothing

                    Select Case Value
                        Case SearchImages.Binoculars
                            theImage = My.Resources.binoc
                        Case SearchImages.Calculator
                            theImage = My.Resources.Calculator
                        Case SearchImages.Calendar
                            theImage = My.Resources.cal2
                        Case SearchImages.Go
                            theImage = My.Resources.Go
                        Case SearchImages.List
                            theImage = My.Resources.Notepad
                        Case SearchImages.MagnifyingGlass
                            theImage = My.Resources.MagGlass
                        Case SearchImages.FilterRecords
                            theImage = My.Resources.FilterRecords
                        Case SearchImages.Tree
                            theImage = My.Resources.Tree
                    End Select

                    If theImage IsNot Nothing Then theImage.MakeTransparent(Color.Silver)
                    cmdSearch.BackgroundImage = theImage
                    cmdSearch.BackgroundImageLayout = ImageLayout.Stretch
                    cmdSearch.Visible = True

                    ResizeMe()
            End Select

        Catch ex As Exception
            LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' indicates whether to go ahead and do what the search button needs to do or not
    ''' </summary>
    ''' <remarks>easy search and mag glass and calculator and binocs</remarks>
    <Category("SearchButtonExtended"), _
    Description("When clicked - Show the calendar for a calendar button. Display Calculator for calc button. Call business layer for Mag or Binocs"), _
    System.ComponentModel.DefaultValue(True)> _
    Public Overridable Property SearchPerform() As Boolean
        Get
            Return bolSearchPerform
        End Get
        Set(ByVal Value As Boolean)
            ' SearchHandled performs no action at all while this is False, whatever the image.
            bolSearchPerform = Value
        End Set
    End Property

    ''' <summary>
    ''' A non-empty OverrideSearchTitle wins. Otherwise the label text gets " Search" appended, so a
    ''' label "Customer" yields "Customer Search". Nothing is cached, so later label changes show
    ''' up, and a Nothing title also counts as empty because VB string comparison treats Nothing as
    ''' "".
    ''' </summary>
    Public Function GetSearchTitle() As String
        Dim strReturnString As String
        'first time we call it - Use label or give a default
        strReturnString = strSearchTitle
        If strReturnString = "" Then
            strReturnString = LabelText & " Search"
        End If


        Return strReturnString
    End Function

    <Category("SearchButtonExtended"), _
   Description("The title bar for the search screen."), _
   System.ComponentModel.DefaultValue(""), _
   Browsable(True)> _
    Public Overridable Property OverrideSearchTitle() As String
        Get
            Return strSearchTitle
        End Get
        Set(ByVal Value As String)
            strSearchTitle = Value
        End Set
    End Property

    <Category("SearchButtonExtended"), _
     Browsable(False), Description("search screen closes and goes right to ADD if nothing found"), _
     System.ComponentModel.DefaultValue(False)> _
    Public Property SearchAddIfEmpty() As Boolean
        Get
            Return bolSearchAddIfEmpty
        End Get
        Set(ByVal Value As Boolean)
            bolSearchAddIfEmpty = Value
        End Set
    End Property
    ''' <summary>
    ''' Indicates if the data grid pulled from this search should display an add button
    ''' </summary>
    <Category("SearchButtonExtended"), _
    Browsable(True), _
    Description("search screen displays Add button"), _
    System.ComponentModel.DefaultValue(True)> _
    Public Overridable Property SearchAddButton() As Boolean
        Get
            Return bolSearchAddButton
        End Get
        Set(ByVal Value As Boolean)
            bolSearchAddButton = Value
        End Set
    End Property

    ''' <summary>
    ''' Indicates if this control is on the search bar
    ''' </summary>
    <Browsable(False), _
    Description("This is the control on the search bar"), _
    System.ComponentModel.DefaultValue(False)> _
    Public Overridable Property SearchBarControl() As Boolean
        Get
            ' Read by SearchScreen and cmdSearch_Click, which skip marking data changed and
            ' setting the data control's current control when this is True.
            Return bolSearchBarControl
        End Get
        Set(ByVal Value As Boolean)
            bolSearchBarControl = Value
        End Set
    End Property

    <Category("SearchButtonExtended"), _
     Browsable(False),
     Description("search is determined by the current record"), _
     System.ComponentModel.DefaultValue(False)> _
    Public Property SearchByRecord() As Boolean
        Get
            Return bolSearchByRecord
        End Get
        Set(ByVal Value As Boolean)
            bolSearchByRecord = Value
        End Set
    End Property
    ''' <summary>
    ''' Indicates if the data grid pulled from this search should display the edit button
    ''' </summary>
    <Category("SearchButtonExtended"), _
    Browsable(True), _
    Description("search screen displays Edit buttond"), _
    System.ComponentModel.DefaultValue(True)> _
    Public Overridable Property SearchEditButton() As Boolean
        Get
            Return bolSearchEditButton
        End Get
        Set(ByVal Value As Boolean)
            bolSearchEditButton = Value
        End Set
    End Property
    <Category("SearchButtonExtended"), _
    Description("Indicates whether the user can use the TAB key to give focus to the Search Button."), _
    System.ComponentModel.DefaultValue(True)> _
    Public Overridable Property SearchTabStop() As Boolean
        Get
            ' Passes straight through to cmdSearch.TabStop with no stored copy.
            Return cmdSearch.TabStop
        End Get
        Set(ByVal Value As Boolean)
            cmdSearch.TabStop = Value
        End Set
    End Property

    '------------------------------------------------------------------------
    'SaveSearchSettings - Save and activate the search settings.
    '                    These settings will be used when displaying the
    '                    results of the search in the data grid.
    '------------------------------------------------------------------------
    Public Sub SaveSearchSettings(ByVal ColumnFilters() As NortaNix.ColumnFilter, _
                            ByVal ColumnSorts() As ColumnSort)
        ' Sets the saved flag and stores the two arrays themselves, not copies, so later changes
        ' to the caller's arrays show up here. SearchSaved is then raised with True.
        Try
            SearchSettingsSaved = True
            SearchColumnFilters = ColumnFilters
            SearchColumnSorts = ColumnSorts

            'Show the results
            RaiseEvent SearchSaved(Me, New SettingsEventArgs(ColumnFilters, ColumnSorts, True))

        Catch ex As Exception
            LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    <Browsable(False), _
    System.ComponentModel.DefaultValue(False)> _
     Public Property SearchSettingsSaved() As Boolean
        Get
            Return bolSearchSettingsSaved
        End Get
        Set(ByVal Value As Boolean)
            bolSearchSettingsSaved = Value
        End Set
    End Property

    <Browsable(False), _
    System.ComponentModel.DefaultValue(GetType(NortaNix.ColumnFilter), Nothing)> _
     Public Property SearchColumnFilters() As NortaNix.ColumnFilter()
        Get
            Return grdSearchColumnFilters
        End Get
        Set(ByVal Value() As NortaNix.ColumnFilter)
            grdSearchColumnFilters = Value
        End Set
    End Property

    Public Sub SearchColumnFilterModify(ByVal ColumnKey As String, ByVal Comparision As FilterComparisionOperator, _
                                        ByVal Value As Object, ByVal ClearPreviousFilter As Boolean)
        ' Replaces the stored filter array with what SearchColumnFiltersAdd returns. Neither this
        ' nor SearchColumnFilterRemove touches SearchSettingsSaved or raises SearchSaved.
        grdSearchColumnFilters = SearchColumnFiltersAdd(grdSearchColumnFilters, ColumnKey, Comparision, Value, ClearPreviousFilter)
    End Sub

    Public Sub SearchColumnFilterRemove(ByVal ColumnKey As String)
        grdSearchColumnFilters = SearchColumnFiltersRemove(grdSearchColumnFilters, ColumnKey)
    End Sub

    <Browsable(False), _
    System.ComponentModel.DefaultValue(GetType(ColumnSort), Nothing)> _
     Public Property SearchColumnSorts() As ColumnSort()
        Get
            Return grdSearchColumnSorts
        End Get
        Set(ByVal Value() As ColumnSort)
            grdSearchColumnSorts = Value
        End Set
    End Property

    ''' <summary>
    ''' The primary key for the search screen
    ''' </summary>
    <Browsable(False), _
    Category("Data"), _
    Description("The Primary Key field that is returned from the search"), _
    DisplayName("Key Field"), _
    System.ComponentModel.DefaultValue(GetType(SU.Fields), "_none")> _
    Public Overridable Property SearchKeyFieldName(ByVal ResetValueMember As Boolean) As SU.Fields
        Get
            ' While no override is set, the search key is the control's own KeyFieldName.
            If intSearchKeyFieldName = SU.Fields._none Then
                Return KeyFieldName
            End If

            Return intSearchKeyFieldName
        End Get
        Set(ByVal Value As SU.Fields)
            intSearchKeyFieldName = Value

            'if we already set the valuemember, set it here too. this needs to be after set so it reads intsearchkeyfieldname
            If Value <> SU.Fields._none AndAlso (ValueMember = "" Or ResetValueMember) Then
                Me.ValueMember = Value.ToString
            End If
        End Set
    End Property

    <Browsable(False), _
    Category("Data"), _
    Description("The Primary Key field that is returned from the search"), _
    System.ComponentModel.DefaultValue(GetType(SU.Fields), "_none")> _
    Public Overridable Property SearchKeyFieldName() As SU.Fields
        Get
            ' Always passes False, so this form never overwrites a ValueMember that is already
            ' set.
            Return Me.SearchKeyFieldName(False)
        End Get
        Set(ByVal Value As SU.Fields)
            Me.SearchKeyFieldName(False) = Value
        End Set
    End Property

    <Browsable(False), _
     Category("Data"), _
     Description("The Field returned from the search used in the Reference Message."), _
     DisplayName("Reference Field"), _
     System.ComponentModel.DefaultValue(GetType(SU.Fields), "_none")> _
     Public Overridable Property SearchRefFieldName(ByVal ItemNum As Integer) As SU.Fields
        Get
            ' An index past the stored array falls back to RefFieldName(ItemNum) instead of
            ' throwing, and so does a slot left at _none.
            If ItemNum > intSearchRefFieldName.GetUpperBound(0) Then
                Return RefFieldName(ItemNum)

            ElseIf intSearchRefFieldName(ItemNum) = SU.Fields._none Then
                Return RefFieldName(ItemNum)
            Else
                Return intSearchRefFieldName(ItemNum)
            End If
        End Get
        Set(ByVal Value As SU.Fields)
            ' The setter grows the array with ReDim Preserve when needed. Slots added this way
            ' hold the enum's default value until set.
            If ItemNum > intSearchRefFieldName.GetUpperBound(0) Then
                ReDim Preserve intSearchRefFieldName(ItemNum)
            End If
            intSearchRefFieldName(ItemNum) = Value
        End Set
    End Property
    <Browsable(False), _
    Category("Data"), _
     Description("The Field returned from the search used in the Reference Message."), _
     System.ComponentModel.DefaultValue(GetType(SU.Fields), "_none")> _
     Public Overridable Property SearchRefFieldName() As SU.Fields
        Get
            ' Works on slot 0 only and falls back to the parameterless RefFieldName, not the
            ' indexed one.
            If intSearchRefFieldName(0) = SU.Fields._none Then
                Return RefFieldName
            End If

            Return intSearchRefFieldName(0)
        End Get
        Set(ByVal Value As SU.Fields)
            intSearchRefFieldName(0) = Value
        End Set
    End Property

    ''' <summary>
    ''' If blank then email
    ''' </summary>
    <Browsable(False), _
    Category("Data"), _
     Description("The query field that is returned to the text box."), _
     DisplayName("Text Field"), _
     System.ComponentModel.DefaultValue(GetType(SU.Fields), "_none")> _
     Public Overridable Property SearchTextFieldName(ByVal ResetDisplayMember As Boolean) As SU.Fields
        Get
            ' Same pattern as the key field: it falls back to TextFieldName while unset.
            If intSearchTextFieldName = SU.Fields._none Then
                Return TextFieldName
            End If

            Return intSearchTextFieldName
        End Get
        Set(ByVal Value As SU.Fields)
            intSearchTextFieldName = Value

            'if we already set the valuemember, set it here too. this needs to be after set so it reads intsearchkeyfieldname
            If Value <> SU.Fields._none AndAlso (DisplayMember = "" Or ResetDisplayMember) Then 'Dont put the set for the displaymember in here
                Me.DisplayMember = Value.ToString
            End If
        End Set
    End Property

    ''' <summary>
    ''' n combos - If blank then email
    ''' </summary>
    <Browsable(False), _
    Category("Data"), _
     Description("Used for search. The query field that is returned to the text box."), _
     System.ComponentModel.DefaultValue(GetType(SU.Fields), "_none")> _
     Public Overridable Property SearchTextFieldName() As SU.Fields
        Get
            ' Always passes False, so an existing DisplayMember is kept.
            Return Me.SearchTextFieldName(False)
        End Get
        Set(ByVal Value As SU.Fields)
            Me.SearchTextFieldName(False) = Value
        End Set
    End Property

    Public Sub SetSearchInformation()
        Try
            ' Copies the control's own field names into the overrides. The reference array is
            ' assigned, not copied, so element writes within its bounds reach intRefFieldName too
            ' until a ReDim Preserve allocates a new array. Any exception is discarded without
            ' logging.
            Me.intSearchKeyFieldName = Me.intKeyFieldName
            Me.intSearchRefFieldName = Me.intRefFieldName
            Me.intSearchTextFieldName = Me.intTextFieldName
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' And if we force a reset of the value and display membsers
    ''' </summary>
    ''' <remarks>For lookups and combos - and if we change other field names later that controls it's size</remarks>
    Public Sub SetSearchInformation(Optional ByVal SearchKeyFieldName As SU.Fields = SU.Fields._none _
                                , Optional ByVal SearchRefFieldName As SU.Fields = SU.Fields._none _
                                , Optional ByVal SearchTextFieldName As SU.Fields = SU.Fields._none _
                                 , Optional ByVal ResetValueAndDisplayMembers As Boolean = False)
        ' Sets the reference, text and key in that order. A _none text or key still gets stored,
        ' clearing that override so its getter falls back to the control's own field. Only slot 0
        ' of the reference fields is set here.
        Try
            Me.SearchRefFieldName = SearchRefFieldName
            Me.SearchTextFieldName(ResetValueAndDisplayMembers) = CType(SearchTextFieldName, SU.Fields)
            Me.SearchKeyFieldName(ResetValueAndDisplayMembers) = CType(SearchKeyFieldName, SU.Fields)
        Catch ex As Exception
            LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Public Sub SetSearchInformation(ByVal SearchKeyFieldName As SU.Fields _
                               , ByVal SearchRefFieldName0 As SU.Fields _
                               , ByVal SearchRefFieldName1 As SU.Fields _
                               , ByVal SearchTextFieldName As SU.Fields _
                                , ByVal ResetValueAndDisplayMembers As Boolean)
        Try
            ' Slot 1 is written only for a real field, so passing _none keeps any earlier value
            ' before delegating to the four-argument form.
            If SearchRefFieldName1 <> SU.Fields._none Then
                Me.SearchRefFieldName(1) = SearchRefFieldName1
            End If

            SetSearchInformation(SearchKeyFieldName, SearchRefFieldName0, SearchTextFieldName, ResetValueAndDisplayMembers)

        Catch ex As Exception
            LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Public Sub SetSearchInformation(ByVal SearchKeyFieldName As SU.Fields _
                               , ByVal SearchRefFieldName0 As SU.Fields _
                               , ByVal SearchRefFieldName1 As SU.Fields _
                                  , ByVal SearchRefFieldName2 As SU.Fields _
                               , ByVal SearchTextFieldName As SU.Fields _
                                , ByVal ResetValueAndDisplayMembers As Boolean)
        Try
            ' Sets slot 2, then chains through the five-argument form, so slots are filled in the
            ' order 2, 1, 0, and the array grows on the first write past its bound.
            If SearchRefFieldName2 <> SU.Fields._none Then
                Me.SearchRefFieldName(2) = SearchRefFieldName2
            End If

            SetSearchInformation(SearchKeyFieldName, SearchRefFieldName0, SearchRefFieldName1, SearchTextFieldName, ResetValueAndDisplayMembers)

        Catch ex As Exception
            LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Plain cache in dvSearch, which SearchScreen both reads and replaces on every business-layer
    ''' search.
    ''' </summary>
    Public Overridable Property SearchDataView() As DataView Implements ISasControls.SearchDataView
        Get
            Return dvSearch
        End Get
        Set(ByVal Value As DataView)
            dvSearch = Value
        End Set
    End Property

    Public Overridable Property SearchDataView(ByVal Refresh As Boolean, ByVal FullSearch As Boolean) As DataView
        Get
            ' Asks BusLayer for a fresh view only when Refresh is True and a BusLayer exists,
            ' keyed by TextFieldName rather than the search override. Otherwise the cached view is
            ' returned unchanged.
            If Refresh And Not BusLayer Is Nothing Then
                Me.SearchDataView = BusLayer.SearchDataView(Me, TextFieldName.ToString(), FullSearch)
            End If
            Return Me.SearchDataView
        End Get
        Set(ByVal Value As DataView)
            ' The setter ignores both arguments and just replaces the cached view.
            SearchDataView = Value
        End Set
    End Property

#End Region

#End Region

End Class 'SuControlParent
