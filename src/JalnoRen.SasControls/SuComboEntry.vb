' Wraps an UltraCombo dropdown grid (txtEntry) as an entry control of the SuControlParent
' framework. It keeps the typed text, the selected grid row and a key value in step with each
' other. A search DataView is bound as the dropdown's data source through SetSearchDataView. Keys
' arriving through NewData or FieldSaveEdit are looked up in that view by ValueMember, or else by
' DisplayMember, to select a row. User picks and typed text come back through the close-up,
' value-changed and item-not-in-list handlers, which revert, accept or validate the entry.
' PrimaryKeyValue is what FieldSaveEdit writes back to the record. The view must be set before key
' lookups can find anything. bolInDataEvents marks loads in progress so the close-up handler can
' tell a load from a user edit. The column filter, sort and format helpers all act on the
' dropdown's grid bands, mostly band 0.
Option Infer On
Imports System.ComponentModel
Imports Infragistics.Win
Imports NortaNix
Imports JalnoRen.Interfaces

<DefaultProperty("TextBoxText")>
<DefaultEvent("TextBoxTextChanged")>
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated>
<CLSCompliant(False)>
Public Class SuComboEntry
    Inherits SuControlParent

    ''' <summary>
    ''' InitializeComponent must run first because it creates txtEntry, cmdSearch and lblEntry,
    ''' which are then handed to the base class so its shared entry, search and label logic acts on
    ''' them. SearchImage is assigned through the overriding property, so SearchImageSet runs as
    ''' well and replaces the MagnifyingGlass value set by the field initializer.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        EntryBox = txtEntry
        SearchButton = cmdSearch
        EntryLabel = lblEntry
        SearchImage = 11
    End Sub

#Region "Declarations"
    ''' <summary>
    ''' Raised from txtEntry_RowSelected with the inner combo as sender, so handlers see the grid's
    ''' own RowSelectedEventArgs.
    ''' </summary>
    Public Shadows Event TextBoxRowSelected(sender As Object, e As Infragistics.Win.UltraWinGrid.RowSelectedEventArgs)
    ''' <summary>
    ''' Read by ValidateFormat and ItemNotInList: when True, an ID column accepts text that matches
    ''' no dropdown row.
    ''' </summary>
    Private bolAllowInvalidID As Boolean = True
    ''' <summary>
    ''' Passed to SharedFunctions.ColumnFormat as its header auto-resize flag.
    ''' </summary>
    Private bolAutoResizeHeaders As Boolean = True
    ''' <summary>
    ''' Starts True and is set True for the length of each NewData call, then False in its Finally.
    ''' txtEntry_AfterCloseUp passes its negation when storing a changed row, so a row picked during
    ''' a load is stored without the extra notification.
    ''' </summary>
    Private bolInDataEvents As Boolean = True
    Private bolAllowUserSort As Boolean = True
    ''' <summary>
    ''' When True, unmatched typed text is kept and taken on to validation instead of being replaced
    ''' by a default or reverted.
    ''' </summary>
    Private bolValidateItemNotInList As Boolean = False
    Private bolIgnoreComboLoad As Boolean = False
    ''' <summary>
    ''' Backing field for SearchImage. The constructor overwrites the initializer value.
    ''' </summary>
    Protected bytSearchImage As SearchImages = SearchImages.MagnifyingGlass
    ''' <summary>
    ''' ValueMember is kept here and is not passed to txtEntry, unlike DisplayMember. Lookups use it
    ''' as a column key into SearchDataView and into the selected grid row's cells.
    ''' </summary>
    Private strValueMember As String = ""
    ''' <summary>
    ''' Set when the custom filter dialog opens and cleared once its filter change has been
    ''' forwarded, so changes made while the dialog is open can be told apart from header filter
    ''' changes.
    ''' </summary>
    Private CustomRowFiltersDialog As Infragistics.Win.UltraWinGrid.CustomRowFiltersDialog = Nothing
#End Region

#Region "New functions"
    <DefaultValue(GetType(SearchImages), "HideAndResize"),
     Browsable(True),
     Category("SearchButtonExtended"),
     Description("The picture on the Search Buttton.")>
    Public Overrides Property SearchImage As SearchImages
        Get
            Return bytSearchImage
        End Get
        Set(value As SearchImages)
            ' The value is stored before SearchImageSet runs, so code reached from SearchImageSet
            ' already reads the new image.
            bytSearchImage = value
            SearchImageSet(value)
        End Set
    End Property

    <Browsable(False),
     DefaultValue(False),
     Category("BehaviorExtended"),
     Description("Not applicable")>
    Public Overrides Property Incrementable() As Boolean
        Get
            ' Always False, and the setter discards the value, so this control never reports
            ' itself as incrementable.
            Return False
        End Get
        Set(value As Boolean)
        End Set
    End Property

    <Description("Will keep control from automatically loading the combo box when setting the business layer."),
     DefaultValue(False),
     Category("Data")>
    Public Property IgnoreComboLoad() As Boolean
        Get
            Return bolIgnoreComboLoad
        End Get
        Set(value As Boolean)
            bolIgnoreComboLoad = value
        End Set
    End Property

    Public Sub SetDefaultValue(ByVal value As Object)
        ' objDefaultValue is the key that ValidateFormat loads when no row is selected and
        ' DoDefault is set. A value of DBNull turns that defaulting off.
        objDefaultValue = value
    End Sub

    Public Function GetDefaultValue() As Object
        Return objDefaultValue
    End Function

    ''' <summary>
    ''' Must be called explicitly. It picks SuggestAppend, which also fills in the typed text, when
    ''' the system setting asks for auto-fill on searchable fields, and plain Suggest otherwise.
    ''' </summary>
    Public Sub SetAutoCompleteMode()
        If SystemSettings.AutoFillSearchableFields Then
            txtEntry.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.SuggestAppend
        Else
            txtEntry.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Suggest
        End If
    End Sub

    <Browsable(True),
     DefaultValue(True),
     Description("Screen ID fields normally allow new data. If false user must select a valid row from the dropdown. This only affects columns marked as ID columns for the form"),
     Category("Data")>
    Public Property AllowInvalidID As Boolean
        Get
            Return bolAllowInvalidID
        End Get
        Set(value As Boolean)
            bolAllowInvalidID = value
        End Set
    End Property

    <Category("TextBox"),
     DefaultValue(GetType(DefaultableBoolean), "True"),
     Description("Determines whether row filtering will be enabled on column headers.")>
    Public Property AllowRowFiltering As DefaultableBoolean
        Get
            ' Stored on the inner grid's override, so it applies to all bands unless a band
            ' overrides it. ColumnFormat reads it to size header padding.
            Return txtEntry.DisplayLayout.Override.AllowRowFiltering
        End Get
        Set(value As DefaultableBoolean)
            txtEntry.DisplayLayout.Override.AllowRowFiltering = value
        End Set
    End Property

    <DefaultValue(GetType(Infragistics.Win.UltraWinGrid.AllowColMoving), "Default"),
     Browsable(True),
     Category("BehaviorExtended"),
     Description("Allows user to move the column.")>
    Public Property AllowColMoving As Infragistics.Win.UltraWinGrid.AllowColMoving
        Get
            Return txtEntry.DisplayLayout.Override.AllowColMoving
        End Get
        Set(value As Infragistics.Win.UltraWinGrid.AllowColMoving)
            txtEntry.DisplayLayout.Override.AllowColMoving = value
        End Set
    End Property

    <Description("Set to False to disable column sorting when the user clicks."),
Browsable(True),
Category("BehaviorExtended"),
DefaultValue(True)>
    Public Property AllowUserSort As Boolean
        Get
            ' Not pushed to the grid directly; ColumnFormat passes it to
            ' SharedFunctions.ColumnFormat, so a change takes effect on the next ColumnFormat
            ' call.
            Return bolAllowUserSort
        End Get
        Set(value As Boolean)
            bolAllowUserSort = value
        End Set
    End Property

    <DefaultValue(GetType(CharacterCasing), "Normal"),
     Category("TextBox"),
     Description("Indicates if all characters should be left alone or converted to uppercase or lowercase in the TextBox.")>
    Public Overrides Property CharacterCasing As CharacterCasing
        Get
            Return txtEntry.CharacterCasing
        End Get
        Set(value As CharacterCasing)
            txtEntry.CharacterCasing = value
        End Set
    End Property

    <Category("TextBox"),
     Browsable(True),
     DefaultValue(GetType(Infragistics.Win.UltraWinGrid.UltraComboStyle), "DropDown"),
     Description("Determines the dropdown style of the combo.")>
    Public Property DropDownStyle As Infragistics.Win.UltraWinGrid.UltraComboStyle
        Get
            Return txtEntry.DropDownStyle
        End Get
        Set(value As Infragistics.Win.UltraWinGrid.UltraComboStyle)
            txtEntry.DropDownStyle = value
        End Set
    End Property

    <Category("Data"),
     Browsable(False),
     Description("Determines which column (by Infragistics.Win.UltraWinGrid.UltraGridColumn.Key) in the dropdown is used to determine the displayed text. ")>
    Public Overrides Property DisplayMember() As String
        Get
            ' Passed straight to txtEntry, so it names the grid column whose text the combo shows.
            ' It is also the fallback lookup column when ValueMember is blank.
            Return txtEntry.DisplayMember
        End Get
        Set(value As String)
            txtEntry.DisplayMember = value
        End Set
    End Property

    <Description("Specifies the maximum number of characters that can be entered into the TextBox."),
     DefaultValue(32767),
     Category("TextBox")>
    Public Overrides Property MaxLength() As Integer
        Get
            ' Forwarded to txtEntry. ValidateFormat compares it with MinLength to choose between
            ' the "exactly" and "at least" messages.
            Return txtEntry.MaxLength
        End Get
        Set(value As Integer)
            txtEntry.MaxLength = value
        End Set
    End Property

    <Description("If true, the user can't type into this box."),
     Category("TextBox"),
     DefaultValue(False),
     Browsable(True)>
    Public Overrides Property TextBoxReadOnly() As Boolean
        Get
            Return txtEntry.ReadOnly
        End Get
        Set(value As Boolean)
            txtEntry.ReadOnly = value
        End Set
    End Property

    <Description("The text contained in the text control."),
   DefaultValue(""),
     Category("TextBox")>
    Public Overrides Property TextBoxText() As String
        Get
            Return txtEntry.Text
        End Get
        Set(value As String)
            txtEntry.Text = value
        End Set
    End Property

    <Description("Determines which column (by Infragistics.Win.UltraWinGrid.UltraGridColumn.Key) in the dropdown is used to determine the value"),
     DefaultValue(""),
     Browsable(False),
     Category("Data")>
    Public Overrides Property ValueMember() As String
        Get
            ' Local only. An empty ValueMember makes txtEntryValue and txtEntryValueSet fall back
            ' to DisplayMember.
            Return strValueMember
        End Get
        Set(value As String)
            strValueMember = value
        End Set
    End Property

    <Description("Will run Validation on invalid entries instead of just reverting"),
     DefaultValue(False),
     Category("Data")>
    Public Property ValidateItemNotInList As Boolean
        Get
            Return bolValidateItemNotInList
        End Get
        Set(value As Boolean)
            bolValidateItemNotInList = value
        End Set
    End Property
#End Region

#Region "Overrides"
    ''' <summary>
    ''' Only an editable and enabled control gets the Window background. Every other combination
    ''' gets ControlLight, while the text colour stays WindowText either way.
    ''' </summary>
    Public Overrides Sub EditableColors(EditableValue As Boolean)
        If EditableValue And Enabled Then
            txtEntry.Appearance.BackColor = SystemColors.Window
            txtEntry.Appearance.ForeColor = SystemColors.WindowText
        Else
            txtEntry.Appearance.BackColor = SystemColors.ControlLight
            txtEntry.Appearance.ForeColor = SystemColors.WindowText
        End If
    End Sub

    ''' <summary>
    ''' Inside this method the unqualified PrimaryKeyValue is the parameter, while
    ''' Me.PrimaryKeyValue reads the row currently selected in the combo. An Exit Sub inside the
    ''' outer Try still runs the Finally, so bolInDataEvents is always reset.
    ''' </summary>
    Public Overrides Sub NewData(TextValue As Object, PrimaryKeyValue As Object, Optional Validation As ValidationCodes = ValidationCodes.FromTable)
        Try
            If ParentFormIsClosing() Then Exit Sub
            bolInDataEvents = True
            ' For a Binoculars-style ID column whose data control has no search view yet, the data
            ' control's view is refreshed first. It is then copied with the same filter, sort and
            ' row-state filter, so the key lookup below has rows to search.
            If IDColumn And SearchImage = SearchImages.Binoculars Then
                If Not SuDataControl Is Nothing AndAlso SuDataControl.SearchDataView Is Nothing Then
                    SuDataControl.SearchDataViewRefresh(False)
                    SearchDataView = New DataView(SuDataControl.SearchDataView.Table, SuDataControl.SearchDataView.RowFilter, SuDataControl.SearchDataView.Sort, SuDataControl.SearchDataView.RowStateFilter)
                End If
            End If
            ' The inner Try swallows failures of this test. If TextValue is Nothing, ToString
            ' throws and the code falls through to the key-lookup path.
            Try

                ' With both display text and a real key supplied, the base class handles the load.
                ' DBNull text gives "" from ToString, so FieldSaveEdit and ValidateFormat, which
                ' pass ""/DBNull, always reach the lookup below.
                If TextValue.ToString <> "" And Not PrimaryKeyValue Is Nothing AndAlso PrimaryKeyValue IsNot DBNull.Value Then
                    MyBase.NewData(TextValue, PrimaryKeyValue, Validation)
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
            Try
                ' Assigning through the txtEntryValue setter looks the key up in the search view.
                ' CStr fails on DBNull, and the Catch turns that into Nothing, which the setter
                ' treats as clearing the selection.
                txtEntryValue = CStr(PrimaryKeyValue)
            Catch ex As Exception
                txtEntryValue = Nothing
            End Try
            ' Captured after the lookup, so later reverts restore the text that the lookup
            ' produced.
            OriginalText = TextBoxText
            ' True when the lookup found no row even though a ValueMember is configured.
            If Me.PrimaryKeyValue Is DBNull.Value And ValueMember <> "" Then
                ' When lookups may miss and the data field is the text field, the raw key is
                ' formatted into the box as its own text. Otherwise the box is emptied.
                If AllowLookUpNotFound And DataFieldName() = TextFieldName And PrimaryKeyValue IsNot DBNull.Value Then
                    txtEntry.Text = ""
                    PreviousText = TextBoxText
                    ValidCode = Validation
                    TextFormat(PrimaryKeyValue, False)
                    strValidationMessageReference = ""
                Else
                    txtEntry.Text = ""
                    ' A required field that was supposed to come from the table but found nothing
                    ' gets the Unknown code rather than FromTable, so it is not treated as already
                    ' valid.
                    If Required And Validation = ValidationCodes.FromTable Then
                        ValidCode = ValidationCodes.Unknown
                    Else
                        ValidCode = Validation
                    End If
                End If
                strValidationMessageReference = ""
            Else
                PreviousText = TextBoxText
                ValidCode = Validation

                ' When display and value use the same column and nothing was selected, setting the
                ' combo's Value lets the grid match the row itself.
                If txtEntry.SelectedRow Is Nothing AndAlso DisplayMember = ValueMember Then
                    txtEntry.Value = PrimaryKeyValue
                End If
                GetValidationMessageSearch(SearchDataRow, False)
            End If
            ValidationMessageWarning(False) = ""
            ValidationMessageError = ""
            bolModified = False
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            bolInDataEvents = False
        End Try
    End Sub

    ''' <summary>
    ''' Loads plain text with no key: the key is cleared first, and the text is shown as given. A
    ''' blank load keeps the last non-blank text in PreviousText. A required blank load whose
    ''' validation is FromTable is marked Unknown. A Nothing TextValue throws on ToString and is
    ''' logged.
    ''' </summary>
    Public Overrides Sub NewData(TextValue As Object, Validation As ValidationCodes)
        Try
            bolInDataEvents = True
            bolModified = False
            PrimaryKeyValue = DBNull.Value
            OriginalText = TextValue.ToString
            If OriginalText = "" Then
                If TextBoxText <> "" Then PreviousText = TextBoxText
                TextBoxText = ""
            Else
                txtEntry.Text = TextValue.ToString
                PreviousText = TextValue.ToString
            End If
            If TextBoxText = "" And Required = True And Validation = ValidationCodes.FromTable Then
                ValidCode = ValidationCodes.Unknown
            Else
                ValidCode = Validation
            End If
            ValidationMessageWarning(False) = ""
            ValidationMessageError = ""
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            bolInDataEvents = False
        End Try
    End Sub

    ''' <summary>
    ''' With bolSave True, the current key is written to FieldName as its string form. With bolSave
    ''' False, the control is reloaded from the stored field. Exceptions, such as a FieldName
    ''' missing from the row, are logged and not rethrown.
    ''' </summary>
    Public Overrides Sub FieldSaveEdit(ByVal bolSave As Boolean, ByVal FieldName As String, ByVal drvSystem As System.Data.DataRowView)
        Try
            If bolSave Then
                ' A blank box over a field that is already null needs no write, so the row is left
                ' untouched.
                If TextBoxText = "" And drvSystem.Item(FieldName) Is DBNull.Value Then Exit Sub
                If TextBoxText <> "" AndAlso PrimaryKeyValue IsNot Nothing AndAlso PrimaryKeyValue IsNot DBNull.Value Then
                    ' A write happens only when the field is null or its text differs. For
                    ' example, a key of 42 over a stored "42" leaves the row as it is, while 42
                    ' over "17" writes "42".
                    If drvSystem.Item(FieldName) Is DBNull.Value Then
                        drvSystem.Item(FieldName) = PrimaryKeyValue.ToString
                    ElseIf PrimaryKeyValue.ToString <> drvSystem.Item(FieldName).ToString Then
                        drvSystem.Item(FieldName) = PrimaryKeyValue.ToString
                    End If
                Else
                    ' Any other combination, such as blank text or no selected key, stores DBNull,
                    ' so a cleared combo clears the field.
                    drvSystem.Item(FieldName) = DBNull.Value
                End If
            Else
                If drvSystem.Item(FieldName) Is DBNull.Value Then
                    ' A null field is loaded through the parameterless NewData overload.
                    NewData()
                Else
                    ' Passing "" as the text forces the three-argument NewData down its key-lookup
                    ' path, so the shown text comes from the matching search row rather than from
                    ' the record.
                    NewData("", drvSystem.Item(FieldName), ValidationCodes.StoredInDatabase)
                End If
            End If
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    <Description("Used for updates. For lookup fields."),
   Category("DataExtended"),
   Browsable(False)>
    Public Overrides Property PrimaryKeyValue As Object
        Get
            ' Read from the selected grid row on every access, so this reflects the combo and not
            ' a stored copy.
            Return txtEntryValue
        End Get
        Set(value As Object)
            txtEntryValue = value
            ' After the setter runs, txtEntryValue is read back from the selection. A real key
            ' that found no row therefore leaves DBNull, and DefaultText, when set, is shown in
            ' its place.
            If (txtEntryValue Is Nothing OrElse txtEntryValue Is DBNull.Value) AndAlso value IsNot Nothing AndAlso value IsNot DBNull.Value AndAlso DefaultText <> "" Then
                txtEntry.Text = DefaultText
            End If
            ' Refreshed on every key assignment, so reverts go back to whatever text the last key
            ' produced.
            OriginalText = txtEntry.Text
        End Set
    End Property

    Protected Overrides Sub RepeatButtonClicked(Sender As Object, e As RepeatEventArgs)
        EntryBoxRepeatSet()
    End Sub

    ''' <summary>
    ''' The getter returns the ValueMember cell of the selected row, or else the DisplayMember cell,
    ''' or else DBNull. An unknown column key throws, and the Catch turns that into DBNull as well.
    ''' </summary>
    Public Property txtEntryValue As Object
        Get
            Try
                If txtEntry.SelectedRow Is Nothing Then Return DBNull.Value
                If ValueMember <> "" Then Return txtEntry.SelectedRow.Cells(ValueMember).Value
                If DisplayMember <> "" Then Return txtEntry.SelectedRow.Cells(DisplayMember).Value
                Return DBNull.Value
            Catch ex As Exception
                Return DBNull.Value
            End Try
        End Get
        Set(value As Object)
            Try
                ' Nothing or DBNull clears the row, the text and the base key together, so no part
                ' of an old selection is left behind.
                If value Is Nothing OrElse value Is DBNull.Value Then
                    SearchDataRow = Nothing
                    txtEntry.Text = ""
                    MyBase.PrimaryKeyValue = DBNull.Value
                    Exit Property
                End If
                ' With no search view or table, a non-null value changes nothing, so the previous
                ' selection stays in place.
                If SearchDataView IsNot Nothing Then
                    If SearchDataView.Table IsNot Nothing Then
                        ' A key that is not in the view clears everything, just as a null key
                        ' does.
                        If Not txtEntryValueSet(value) Then
                            SearchDataRow = Nothing
                            txtEntry.Text = ""
                            MyBase.PrimaryKeyValue = DBNull.Value
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Looks value up in a fresh DataView over the same table with the same row filter. Sorting
    ''' this copy leaves the bound view's sort untouched. DataView.Find needs a sort on the searched
    ''' column. Returns False when neither member column exists, when no row matches, or when an
    ''' exception is swallowed.
    ''' </summary>
    Private Function txtEntryValueSet(value As Object) As Boolean
        Try
            Dim dvSearch As New DataView(SearchDataView.Table)
            dvSearch.RowFilter = SearchDataView.RowFilter
            Dim intRow As Integer = -1
            ' ValueMember is searched first. For example, with ValueMember "PrimaryKey" and value
            ' 7, the copy is sorted on PrimaryKey and Find returns the index of the row whose key
            ' is 7, or -1 if there is none.
            If ValueMember <> "" AndAlso dvSearch.Table.Columns.IndexOf(ValueMember) >= 0 Then
                dvSearch.Sort = ValueMember
                intRow = dvSearch.Find(value)
            ElseIf DisplayMember <> "" AndAlso dvSearch.Table.Columns.IndexOf(DisplayMember) >= 0 Then
                dvSearch.Sort = DisplayMember
                intRow = dvSearch.Find(value)
            End If
            If intRow >= 0 Then
                ' Stored without SearchDataRowReturned, which would set the key again; the text
                ' and the key are set just below.
                Me.SearchDataRow(False, False) = dvSearch.Item(intRow).Row
                If DisplayMember <> "" AndAlso dvSearch.Table.Columns.IndexOf(DisplayMember) >= 0 Then
                    TextFormat(dvSearch(intRow).Item(DisplayMember), False)
                End If
                If ValueMember <> "" AndAlso dvSearch.Table.Columns.IndexOf(ValueMember) >= 0 Then
                    MyBase.PrimaryKeyValue = dvSearch(intRow).Item(ValueMember)
                    ' UltraCombo.ValueMember is the inner combo's own setting, which is separate
                    ' from this control's ValueMember. The combo's Value is set only when the
                    ' combo has a value column to match it against.
                    If UltraCombo.ValueMember <> "" Then UltraCombo.Value = dvSearch(intRow).Item(ValueMember)
                End If
                Return True
            Else
                Return False
            End If
        Catch
        End Try
    End Function

    ''' <summary>
    ''' The base class gets the first chance. Otherwise, an editable and enabled control opens the
    ''' search screen when SearchPerform allows it. A disabled or read-only control returns False.
    ''' </summary>
    Public Overrides Function SearchHandled() As Boolean
        If MyBase.SearchHandled Then Return True
        Dim bolParentIsBusy As Boolean
        If Editable And Enabled Then
            Dim SearchHandledValue As Boolean = False
            ' The parent's busy state is read before the search. The Finally clears it only when
            ' it was not already busy, so a busy state set by an outer caller is left for that
            ' caller to end.
            bolParentIsBusy = ParentFormIsBusy()
            Try
                If SearchPerform Then
                    SearchHandledValue = True
                    SearchScreen()
                End If
            Catch ex As Exception
                SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
            Finally
                SearchHandled = SearchHandledValue
                If Not bolParentIsBusy Then ParentFormBusy(False)
            End Try
        End If
    End Function

    <Browsable(False),
   Category("DataExtended"),
   Description("The dataview tied to the grid")>
    Public Overrides Property SearchDataView As DataView
        Get
            Return MyBase.SearchDataView
        End Get
        Set(value As DataView)
            ' Every assignment goes through SetSearchDataView with its defaults, which sort,
            ' filter and apply control properties. Failures are logged instead of thrown.
            Try
                SetSearchDataView(value)
            Catch ex As Exception
                SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
            End Try
        End Set
    End Property

    ''' <summary>
    ''' The base view is recorded before anything else, so even the early exit stores it. That exit
    ''' happens when the combo is unbound and the new view has no table, and it skips the refresh
    ''' event at the end.
    ''' </summary>
    Public Sub SetSearchDataView(NewDataView As DataView, Optional SortAndFilter As Boolean = True, Optional SetControlProperties As Boolean = True)
        Dim bolSetSortColumn As Boolean = False
        MyBase.SearchDataView = NewDataView
        If txtEntry.DataSource Is Nothing And (NewDataView Is Nothing OrElse NewDataView.Table Is Nothing) Then Exit Sub
        Try
            Dim strOrgCaption As String = ""
            ' Rebinding the data source can reset the band header, so the caption is saved here
            ' and restored after binding.
            If txtEntry.DisplayLayout IsNot Nothing Then
                strOrgCaption = txtEntry.DisplayLayout.Bands(0).Header.Caption
            End If
            ' Only the first binding sets the DisplayMember sort later, so a sort the user or code
            ' chose survives rebinds.
            If txtEntry.DataSource Is Nothing Then bolSetSortColumn = True
            ' With no members configured, the data field's name becomes the display column. A
            ' DataFieldName of 0 means none, and nothing is set.
            If NewDataView IsNot Nothing AndAlso DisplayMember = "" AndAlso ValueMember = "" AndAlso DataFieldName() <> 0 Then
                DisplayMember = DataFieldName.ToString
            End If
            txtEntry.DataSource = NewDataView
            If strOrgCaption <> "" Then txtEntry.DisplayLayout.Bands(0).Header.Caption = strOrgCaption
        Catch ex As System.ArgumentException
            Dim strString As String = ""
            If ex.ParamName = ValueMember AndAlso SearchKeyFieldName <> KeyFieldName Then
                strString = SwapDisplayValueMember(ex.ParamName, KeyFieldName, SearchKeyFieldName, NewDataView)
                If strString > "" Then ValueMember = strString
            ElseIf ex.ParamName = DisplayMember AndAlso SearchTextFieldName <> TextFieldName Then
                strString = SwapDisplayValueMember(ex.ParamName, TextFieldName, SearchTextFieldName, NewDataView)
                If strString > "" Then DisplayMember = strString
            End If
            ' A successful swap retries the whole method recursively, and the retry raises its own
            ' refresh event, so a swapped rebind raises the event twice. With no usable swap the
            ' original error is logged.
            If strString > "" Then
                SetSearchDataView(NewDataView, SortAndFilter, SetControlProperties)
            Else
                SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
            End If
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
        Try
            If NewDataView IsNot Nothing Then
                ColumnFormat()
                ' ID columns take their filters from the data control only when its data is
                ' filtered: its own filters first, then this control's stored filters. Other
                ' columns ask the business layer. Skipped entirely when SortAndFilter is False.
                If SortAndFilter Then
                    If IDColumn And Not SuDataControl Is Nothing Then
                        If SuDataControl.DataIsFiltered Then
                            If SuDataControl.SearchColumnFilters IsNot Nothing Then
                                FilterGrid(SuDataControl.SearchColumnFilters)
                            ElseIf SearchColumnFilters IsNot Nothing Then
                                FilterGrid(SearchColumnFilters)
                            End If
                            SearchSettingsSaved = True
                        End If
                    Else
                        If BusLayer IsNot Nothing Then FilterGrid(BusLayer.SearchColumnFilters(Me, False))
                    End If
                    ' The DisplayMember sort is applied ascending and not grouped, and only on the
                    ' first binding when the column exists.
                    If bolSetSortColumn And NewDataView.Table.Columns.IndexOf(DisplayMember) >= 0 Then
                        txtEntry.DisplayLayout.Bands(0).SortedColumns.Clear()
                        txtEntry.DisplayLayout.Bands(0).SortedColumns.Add(DisplayMember, False, False)
                    End If
                End If
                If SetControlProperties And BusLayer IsNot Nothing Then BusLayer.SetControlProperties(Me, txtEntry)
            End If
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
        ' Raised after both steps even when either was logged as failed, so listeners always get
        ' the new view.
        RaiseSearchDataViewRefresh()
    End Sub

    ''' <summary>
    ''' Maps a failing member name to the other name of the same field when the table has that
    ''' column. For example, if ParamName is the search name and the table has the select name, the
    ''' select name is returned, and the reverse also holds. Returns "" when no swap fits.
    ''' </summary>
    Private Function SwapDisplayValueMember(ParamName As String, SelectFieldName As NortaNix.SU.Fields, SearchFieldName As NortaNix.SU.Fields, NewDataView As DataView) As String
        If ParamName = SearchFieldName.ToString Then
            If NewDataView.Table.Columns.IndexOf(SelectFieldName.ToString) >= 0 Then Return SelectFieldName.ToString
        ElseIf ParamName = SelectFieldName.ToString AndAlso NewDataView.Table.Columns.IndexOf(SearchFieldName.ToString) >= 0 Then
            Return SearchFieldName.ToString
        End If
        Return ""
    End Function

    Protected Overrides Sub EntryBoxSelectAll(EntryBox As Windows.Forms.Control)
        Try
            ' Only the DropDown style selects all text on entry. The other styles leave selection
            ' to the grid.
            If DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDown Then
                txtEntry.SelectAll()
            End If
        Catch ex As Exception

        End Try
    End Sub

    <Category("Data"),
    Browsable(False),
     Description("DataRow Returned by search.")>
    Public Overrides Property SearchDataRow As DataRow
        Get
            ' Every read first copies the combo's selected row into the base class through the
            ' quiet indexer, so the base value cannot lag behind the grid.
            If txtEntry.SelectedRow IsNot Nothing Then
                Me.SearchDataRow(False, False) = DirectCast(txtEntry.SelectedRow.ListObject, DataRowView).Row
            Else
                Me.SearchDataRow(False, False) = Nothing
            End If
            Return MyBase.SearchDataRow
        End Get
        Set(value As DataRow)
            ' The plain setter passes True for the second flag and FromTable as the code, unlike
            ' the (False, False) form that txtEntryValueSet and the handlers use.
            Me.SearchDataRow(False, True, ValidationCodes.FromTable) = value
        End Set
    End Property

    Public Overrides Sub SearchDataRowReturned(Optional ByVal dr As DataRow = Nothing, Optional ByVal FromMaintenanceScreen As Boolean = False)
        Try
            ' A maintenance-screen return reloads the search view from the business layer first,
            ' so a row added or edited there can be found in the dropdown.
            If FromMaintenanceScreen Then
                'Maintenance Screen
                If BusLayer IsNot Nothing Then
                    SearchDataView = BusLayer.SearchDataView(Me, DisplayMember, True)
                End If
                If dr Is Nothing Then
                    'Cancel
                ElseIf SearchKeyFieldName = 0 Then 'search not setup correctly. Put them into the maintenance screen with a new entry. That is the purpose of filling the search screen
                    'to begin with
                    NewData(dr, ValidationCodes.FromTable)
                ElseIf DataRowFieldValue(dr, SearchKeyFieldName) Is DBNull.Value Then 'Search field is indexed so fill data control with search information.
                    NewData(dr, ValidationCodes.FromTable)
                Else
                    ChangeData(dr, ValidationCodes.FromTable)
                End If
            Else
                'SearchScreen
                SearchDataRow(False, False) = dr
                If dr Is Nothing Then 'Cancel clicked in search screen.
                Else
                    ' The key is pushed both into PrimaryKeyValue, which runs the lookup, and into
                    ' the combo's Value, so the grid selection matches the returned row.
                    If ValueMember <> "" AndAlso dr.Table.Columns.IndexOf(ValueMember) >= 0 Then
                        PrimaryKeyValue = dr.Item(ValueMember)
                        txtEntry.Value = dr.Item(ValueMember)
                    End If
                    If DisplayMember <> "" AndAlso dr.Table.Columns.IndexOf(DisplayMember) >= 0 Then
                        txtEntry.Text = EVDEREL.EVDERELStrings.StringValue(dr, DisplayMember)
                    End If
                    ' Caret goes to the start with nothing selected, so the next keystroke does
                    ' not overwrite the chosen text.
                    txtEntry.Textbox.SelectionStart = 0
                    txtEntry.Textbox.SelectionLength = 0
                End If

            End If
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the entry is acceptable. It returns False in design mode, when an
    ''' exception is logged, or when a rule fails, in which case ValidCode becomes InvalidFormat and
    ''' an error message is always set.
    ''' </summary>
    Protected Overrides Function ValidateFormat(ByVal strText As String, ByVal bolRedisplay As Boolean, ByVal DoAssumeDecimal As Boolean, ByVal EntryCtrl As System.Windows.Forms.Control) As Boolean
        If DesignMode Then Exit Function
        Try
            Dim bolEntryIsValid As Boolean = True
            Dim bolNewData As Boolean = False
            If bolRedisplay Then EntryCtrl.Text() = strText
            ' Unmatched typed text on a non-ID column is handed to ItemNotInList first, which may
            ' replace it with a match, restore the original text or clear the row.
            If Not txtEntry.IsItemInList() And txtEntry.Text <> "" AndAlso Not IDColumn Then
                ItemNotInList(txtEntry.Text)
            End If

            If txtEntry.SelectedRow Is Nothing Then bolNewData = True
            ' With no row selected, the default key is loaded. DBNull text sends NewData down its
            ' lookup path. The selection is then checked again to see whether the default matched.
            If bolNewData AndAlso objDefaultValue IsNot DBNull.Value AndAlso DoDefault Then
                NewData(DBNull.Value, objDefaultValue, ValidationCodes.DefaultSet)
                bolNewData = txtEntry.SelectedRow Is Nothing
            End If

            ' An unmatched entry on an ID column that allows invalid IDs is accepted as new data
            ' with no further checks.
            If bolNewData AndAlso IDColumn AndAlso AllowInvalidID Then
            ElseIf bolNewData Then
                If ValidateItemNotInList AndAlso TextBoxText() > "" Then
                    'Process invalid entry so validation error will be returned.
                ElseIf DefaultText.Length > 0 Then
                    ' DefaultText is loaded as text only, and strText is refreshed so the length
                    ' check below measures the default, not what was typed.
                    NewData(DefaultText, ValidationCodes.DefaultSet)
                    strText = TextBoxText()
                ElseIf Required Then
                    ValidationMessageError = "This is a required field."
                    bolEntryIsValid = False
                    Me.PrimaryKeyValue = DBNull.Value
                End If
            End If
            ' For example, MinLength 5 and MaxLength 5 with "ABC" gives the "exactly 5" message.
            ' MinLength 5 and MaxLength 20 gives "at least 5". A later message here replaces the
            ' required-field message.
            If strText.Length < MinLength Then
                If MinLength = MaxLength Then
                    ValidationMessageError = "This field must contain exactly " & MinLength.ToString & " characters."
                Else
                    ValidationMessageError = "This field must contain at least " & MinLength.ToString & " characters."
                End If
                bolEntryIsValid = False
            End If
            If bolEntryIsValid = False Then
                If ValidationMessageError = "" Then ValidationMessageError = "Invalid entry."
                ValidCode = ValidationCodes.InvalidFormat
            End If
            Return bolEntryIsValid
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Function

    ''' <summary>
    ''' Runs when the dropdown closes, and reconciles the typed text with the grid row. Exactly one
    ''' of the branches below applies. Focus is then returned to the form's active child control
    ''' when it has drifted elsewhere.
    ''' </summary>
    Private Sub txtEntry_AfterCloseUp(sender As Object, e As System.EventArgs) Handles txtEntry.AfterCloseUp
        Try
            If DesignMode Then Exit Sub
            Dim aDataRow As DataRow = Nothing
            ' If the text matches a list item but no row is selected, the first row whose display
            ' text equals it exactly is selected.
            If txtEntry.SelectedRow Is Nothing AndAlso txtEntry.Text <> "" AndAlso txtEntry.IsItemInList Then
                txtEntry.SelectedRow = LinqSearch(DisplayMember, txtEntry.Text)
            End If
            If Not txtEntry.SelectedRow Is Nothing Then aDataRow = DirectCast(txtEntry.SelectedRow.ListObject, DataRowView).Row

            ' The text no longer matches the selected row, so the row's value or display text is
            ' restored and a "reverted" notice is raised.
            If Not aDataRow Is Nothing AndAlso TextBoxText <> "" AndAlso Not txtEntry.IsItemInList AndAlso TextBoxText <> aDataRow.Item(DisplayMember).ToString Then
                If ValueMember <> "" Then
                    txtEntry.Value = aDataRow.Item(ValueMember)
                Else
                    txtEntry.Text() = aDataRow.Item(DisplayMember).ToString
                End If
                ValidationChange("", "Reverted to Original Value", ValidationCodes.DataFieldChanged, True)
            ElseIf TextBoxModified Or (TextBoxText = "" And Required) Then
                If TextTrim And aDataRow Is Nothing Then TextBoxText = Trim(TextBoxText)
                TextBoxModified = True
                SearchDataRow = aDataRow
                RaiseTextBoxTextChanged(e)
                ValidateControl(ValidationCodes.DataFieldChanged)
            ElseIf aDataRow Is Nothing Then
                strValidationMessageReference = ""
                SearchDataRow = aDataRow
            ElseIf AllowDuplidateIDs AndAlso Not EVDEREL.EVDERELData.DataRowsCompare(SearchDataRow, aDataRow) Then
                ' The first flag is False while NewData is loading, so a row picked during a load
                ' is stored without the extra notification.
                SearchDataRow(Not bolInDataEvents, False, ValidationCodes.FromTable) = aDataRow
                strValidationMessageReference = GetValidationMessageSearch(SearchDataRow, False)
                PrimaryKeyValue = txtEntryValue
                EntryBoxModifiedChanged(sender, e)
                TextBoxModified = True
                ValidateControl(ValidationCodes.DataFieldChanged)
            End If
            If Not SasForm Is Nothing AndAlso SasForm.ActiveChildControl IsNot Nothing AndAlso SasForm.ActiveControl IsNot SasForm.ActiveChildControl() Then
                SasForm.ActiveChildControl.Focus()
            End If
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first non-group-by row whose cell text in ColumnKey equals SearchText, or
    ''' Nothing. A missing column makes the cell lookup throw, and that also yields Nothing.
    ''' </summary>
    Public Function LinqSearch(ColumnKey As String, SearchText As String) As UltraWinGrid.UltraGridRow
        Dim ugr As UltraWinGrid.UltraGridRow = Nothing
        Try
            ugr = txtEntry.Rows.GetAllNonGroupByRows.OfType(Of UltraWinGrid.UltraGridRow).ToList.Find(Function(row) row.Cells(ColumnKey).Text = SearchText)
        Catch ex As Exception
        End Try
        Return ugr

    End Function

    ''' <summary>
    ''' Filter changes from the custom filter dialog are passed on once the dialog has closed,
    ''' with OK or without, and the dialog reference is then dropped.
    ''' </summary>
    Private Sub txtEntry_AfterRowFilterChanged(sender As Object, e As Infragistics.Win.UltraWinGrid.AfterRowFilterChangedEventArgs) Handles txtEntry.AfterRowFilterChanged
        Try
            ' Header filter changes made with no custom dialog open are passed on immediately.
            If CustomRowFiltersDialog Is Nothing Then
                EntryBoxAfterRowFilterChangedEvent(sender, e)
            Else
                If CustomRowFiltersDialog.DialogResult = Windows.Forms.DialogResult.OK OrElse Not CustomRowFiltersDialog.Visible Then
                    EntryBoxAfterRowFilterChangedEvent(sender, e)
                    CustomRowFiltersDialog = Nothing
                End If
            End If
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txtEntry_AfterSortChange(sender As Object, e As Infragistics.Win.UltraWinGrid.BandEventArgs) Handles txtEntry.AfterSortChange
        EntryBoxAfterSortChangeEvent(sender, e)
    End Sub

    Private Sub txtEntry_BeforeCustomRowFilterDialog(sender As Object, e As Infragistics.Win.UltraWinGrid.BeforeCustomRowFilterDialogEventArgs) Handles txtEntry.BeforeCustomRowFilterDialog
        ' The dialog reference is kept so txtEntry_AfterRowFilterChanged can tell when it has
        ' closed. The icon is read from an embedded resource of this assembly.
        CustomRowFiltersDialog = e.CustomRowFiltersDialog
        CustomRowFiltersDialog.Icon = New Drawing.Icon(Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("JalnoRen.SasControls.evderel.ico"))
    End Sub

    Private Sub txtEntry_BeforeDropDown(sender As Object, e As CancelEventArgs) Handles txtEntry.BeforeDropDown
        ' Opening is refused while the form is busy or the data control is in its edit events, so
        ' a list change cannot interrupt those operations.
        If (Not SasForm Is Nothing AndAlso SasForm.FormIsBusy) OrElse (Not SuDataControl Is Nothing AndAlso SuDataControl.InDataEditEvents) Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txtEntry_MouseWheel(sender As Object, e As MouseEventArgs) Handles txtEntry.MouseWheel
        Try
            ' When the system setting turns the wheel off and the list is closed, the wheel event
            ' is marked handled so scrolling cannot change the selection. Event args that are not
            ' a HandledMouseEventArgs fail the conversion, and the empty Catch ignores them.
            If Not NortaNix.SystemSettings.UseScrollWheel AndAlso Not txtEntry.IsDroppedDown Then
                Dim HandledArgs As HandledMouseEventArgs = e
                If HandledArgs IsNot Nothing Then HandledArgs.Handled = True
            End If
        Catch
        End Try
    End Sub

    Private Sub txtEntry_Enter(sender As Object, e As EventArgs) Handles txtEntry.Enter
        If Not DesignMode Then EntryBoxGotFocus(sender, e)
    End Sub

    Private Sub txtEntry_ItemNotInList(sender As Object, e As Infragistics.Win.UltraWinEditors.ValidationErrorEventArgs) Handles txtEntry.ItemNotInList
        ItemNotInList(e.InvalidText)
    End Sub

    ''' <summary>
    ''' Handles text that matches no dropdown row. The checks run in order, and the first that
    ''' applies wins. A final fallback restores OriginalText and reports the revert.
    ''' </summary>
    Private Sub ItemNotInList(InvalidText As String)
        Try
            Dim strReturn As String = ""
            Dim GoodFormat As Boolean = False
            ' Date and fiscal entries are normalised first. For example, typed shorthand that
            ' DateFormat turns into a full date is looked up again in that form and is accepted
            ' when it matches.
            Select Case EditType()
                Case EditTypes.DateType
                    GoodFormat = DateFormat(InvalidText, strReturn)
                Case EditTypes.FiscalType
                    GoodFormat = FiscalFormat(InvalidText, strReturn)
            End Select
            If GoodFormat AndAlso SearchDataView IsNot Nothing AndAlso SearchDataView.Table IsNot Nothing AndAlso txtEntryValueSet(strReturn) Then
                ValidationChange("", "", ValidationCodes.Unknown)
                Exit Sub
            ElseIf Not Editable Then
                txtEntry.Text = OriginalText
            ElseIf InvalidText = "" And IDColumn Then
                If OriginalText <> "" Then
                    txtEntry.Text = OriginalText
                    ValidationChange("", "Reverted to Original Value", ValidationCodes.DataFieldChanged)
                End If
            ElseIf InvalidText = "" Or (IDColumn And AllowInvalidID) Or ValidateItemNotInList Or AllowLookUpNotFound Then
                SearchDataRow(False, False) = Nothing
                strValidationMessageReference = ""
            ElseIf Not SearchDataView Is Nothing AndAlso SearchDataView.Table IsNot Nothing AndAlso ValueMember <> "" AndAlso SearchDataView.Table.Columns.IndexOf(ValueMember) >= 0 Then
                Dim dvSearch As New DataView(SearchDataView.Table)
                ' When the value column holds strings, the typed text may be a key rather than a
                ' display value. A key match swaps in that row's display text instead of
                ' reverting.
                If dvSearch.Table.Columns.IndexOf(ValueMember) >= 0 AndAlso dvSearch.Table.Columns(ValueMember).DataType Is GetType(String) Then
                    dvSearch.Sort = ValueMember
                    Dim intRow As Integer = dvSearch.Find(InvalidText)
                    If intRow >= 0 Then
                        txtEntry.Text = EVDEREL.EVDERELStrings.StringValue(dvSearch.Item(intRow).Row, DisplayMember)
                        Exit Sub
                    End If
                End If
                txtEntry.Text = OriginalText
                ValidationChange("", "Reverted to Original Value", ValidationCodes.DataFieldChanged)
            Else
                txtEntry.Text = OriginalText
                ValidationChange("", "Reverted to Original Value", ValidationCodes.DataFieldChanged)
            End If
        Catch
        End Try
    End Sub

    Private Sub txtEntry_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEntry.KeyDown
    End Sub

    Private Sub txtEntry_RowSelected(sender As Object, e As Infragistics.Win.UltraWinGrid.RowSelectedEventArgs) Handles txtEntry.RowSelected
        RaiseEvent TextBoxRowSelected(sender, e)
    End Sub

    ''' <summary>
    ''' Any value change marks the text modified. The row comes from the grid's active row, while
    ''' the key is then read from the selected row through txtEntryValue, and the base class is
    ''' notified last.
    ''' </summary>
    Private Sub txtEntry_ValueChanged(sender As Object, e As EventArgs) Handles txtEntry.ValueChanged
        If Me.DesignMode Then Exit Sub
        TextBoxModified = True
        If Not txtEntry.ActiveRow Is Nothing Then
            SearchDataRow(False, False, ValidationCodes.FromTable) = DirectCast(txtEntry.ActiveRow.ListObject, DataRowView).Row
            strValidationMessageReference = GetValidationMessageSearch(SearchDataRow, False)
        End If
        PrimaryKeyValue = txtEntryValue
        EntryBoxModifiedChanged(sender, e)
    End Sub
#End Region

#Region "Column Filters"
    ''' <summary>
    ''' Adds a condition without clearing earlier ones on the column, so repeated calls accumulate
    ''' conditions combined by the column's logical operator.
    ''' </summary>
    Public Sub ColumnFilterAdd(ByVal ColumnKey As String, Comparision As UltraWinGrid.FilterComparisionOperator, Value As Object)
        ColumnFilterAdd(ColumnKey, Comparision, Value, False)
    End Sub
    Public Sub ColumnFilterAdd(ByVal ColumnKey As String, Comparision As UltraWinGrid.FilterComparisionOperator, Value As Object, ClearPreviousFilter As Boolean)
        Try
            Dim intColumnIndex As Integer = ColumnIndex(ColumnKey)
            If intColumnIndex >= 0 Then
                ' An unknown column key gives -1, and nothing is changed, not even the clear.
                If ClearPreviousFilter Then ColumnFilterClear(ColumnKey)
                UltraCombo.DisplayLayout.Bands(0).ColumnFilters(intColumnIndex).FilterConditions.Add(Comparision, Value)
            End If

        Catch ex As Exception
        End Try
    End Sub
    Public Sub ColumnFilterClear()
        Try
            With UltraCombo.DisplayLayout.Bands(0)
                .ColumnFilters.ClearAllFilters()
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clearing one column also turns filtering back on for it and sets the band's filter mode to
    ''' AllRowsInBand.
    ''' </summary>
    Public Sub ColumnFilterClear(ByVal ColumnKey As String)
        Try
            Dim intColumnIndex As Integer = ColumnIndex(ColumnKey)
            If intColumnIndex >= 0 Then
                With UltraCombo.DisplayLayout.Bands(0)
                    .Columns(intColumnIndex).AllowRowFiltering = DefaultableBoolean.True
                    .Override.RowFilterMode = Infragistics.Win.UltraWinGrid.RowFilterMode.AllRowsInBand
                    .ColumnFilters(intColumnIndex).FilterConditions.Clear()
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Column Functions"
    ''' <summary>
    ''' Header padding is 2, plus 3 unless row filtering is explicitly off. For example, Default or
    ''' True gives 5, and False gives 2. The text field's column, or else the data field's, is then
    ''' widened to at least the combo's width.
    ''' </summary>
    Public Sub ColumnFormat()
        Try
            txtEntry.DisplayLayout.Override.WrapHeaderText = DefaultableBoolean.True
            Dim Padding As Integer = 2
            If AllowRowFiltering <> DefaultableBoolean.False Then Padding += 3
            SharedFunctions.ColumnFormat(txtEntry.DisplayLayout.Bands(0), AllowUserSort, txtEntry.Rows.Count, Me.Font, bolAutoResizeHeaders, Padding)
            If TextFieldName <> 0 Then
                ColumnWidth(TextFieldName.ToString, txtEntry.Width, 0)
            ElseIf DataFieldName() <> 0 Then
                ColumnWidth(DataFieldName.ToString, txtEntry.Width, 0)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Scans the band for the column at the given visible position. Returns its index, or -1 when
    ''' no column is there or the band does not exist.
    ''' </summary>
    Public Function ColumnIndex(VisiblePosition As Integer, BandIndex As Integer) As Integer
        Try
            Dim Column As UltraWinGrid.UltraGridColumn
            Dim ColumnEnumerator As UltraWinGrid.ColumnEnumerator = txtEntry.DisplayLayout.Bands(BandIndex).Columns.GetEnumerator
            While ColumnEnumerator.MoveNext
                Column = ColumnEnumerator.Current
                If Column.Header.VisiblePosition = VisiblePosition Then
                    Return Column.Index
                End If
            End While
            Return -1
        Catch ex As Exception
            Return -1
        End Try
    End Function

    Public Function ColumnIndex(ColumnKey As String) As Integer
        Try
            Return txtEntry.DisplayLayout.Bands(0).Columns.IndexOf(ColumnKey)
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Only widens. For example, a column 80 wide asked for 200 becomes 200, while one at 250 stays
    ''' 250. Returns False when the column does not exist.
    ''' </summary>
    Public Function ColumnWidth(ColumnKey As String, Width As Integer, Optional BandIndex As Integer = 0) As Boolean
        If Not ColumnExists(ColumnKey, BandIndex) Then Return False
        Try
            With txtEntry.DisplayLayout.Bands(BandIndex).Columns(ColumnKey)
                If .Width < Width Then .Width = Width
            End With
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Overloads Function ColumnExists(ColumnKey As String, BandIndex As Integer) As Boolean
        ' Band count is checked before indexing, so an out-of-range band returns False instead of
        ' throwing.
        If ColumnKey = "" Or txtEntry.DisplayLayout.Bands.Count <= BandIndex Then Return False
        Try
            Return txtEntry.DisplayLayout.Bands(BandIndex).Columns.IndexOf(ColumnKey) >= 0
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Unhides the column as well, so a hidden column asked for a position becomes visible there.
    ''' </summary>
    Public Sub ColumnVisiblePositionSet(ColumnKey As String, Optional VisiblePosition As Integer = 0, Optional BandIndex As Integer = 0)
        If ColumnExists(ColumnKey, BandIndex) Then
            txtEntry.DisplayLayout.Bands(BandIndex).Columns(ColumnKey).Hidden = False
            txtEntry.DisplayLayout.Bands(BandIndex).Columns(ColumnKey).Header.VisiblePosition = VisiblePosition
        End If
    End Sub
    Public Sub SetColumnFormat(ColumnKey As String, FormatString As String, Optional BandIndex As Integer = 0)
        Try
            If Not ColumnExists(ColumnKey, BandIndex) Then Exit Sub
            With txtEntry.DisplayLayout.Bands(BandIndex)
                .Columns(ColumnKey).Format = FormatString
            End With
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Data Table and Data View Setup"
    ''' <summary>
    ''' Returns the DataRow behind the grid's active row, which may differ from the selected row, or
    ''' Nothing.
    ''' </summary>
    Public Function ActiveRow() As DataRow
        If txtEntry.ActiveRow Is Nothing Then
            ActiveRow = Nothing
        Else
            ActiveRow = DirectCast(txtEntry.ActiveRow.ListObject, DataRowView).Row
        End If
    End Function

    ''' <summary>
    ''' Copies every column whose name exists in the search table, leaves the rest at their
    ''' defaults, adds the row to the table and selects it quietly. The ByRef argument is not
    ''' reassigned.
    ''' </summary>
    Public Function ComboListNewSearchDataRow(ByRef dr As DataRow) As DataRow
        Dim drNew As DataRow = SearchDataView.Table.NewRow
        For Each col As DataColumn In dr.Table.Columns
            If drNew.Table.Columns.IndexOf(col.ColumnName) >= 0 Then
                drNew.Item(col.ColumnName) = dr.Item(col.ColumnName)
            End If
        Next
        SearchDataView.Table.Rows.Add(drNew)
        SearchDataRow(False, False) = drNew
        Return drNew
    End Function

    ''' <summary>
    ''' Expects the "Description" and "PrimaryKey" columns that DataViewAdd creates. A missing
    ''' column or a wrongly typed key is logged rather than thrown.
    ''' </summary>
    Public Sub ComboListAdd(Description As String, PrimaryKey As Integer)
        Try
            Dim drRow As DataRow
            drRow = SearchDataView.Table.NewRow
            drRow.Item("Description") = Description
            drRow.Item("PrimaryKey") = PrimaryKey
            SearchDataView.Table.Rows.Add(drRow)
        Catch ex As Exception
            'Don't generate an error.
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The PrimaryKey column, if present, is left null, so such a row has no key for lookups by
    ''' ValueMember.
    ''' </summary>
    Public Sub ComboListAdd(Description As String)
        'Add list without a primary key to list.
        Try
            Dim drRow As DataRow
            drRow = SearchDataView.Table.NewRow
            drRow.Item("Description") = Description
            SearchDataView.Table.Rows.Add(drRow)
        Catch ex As Exception
            'Don't generate an error.
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' With AddToTable and a bound table, the column is added to the DataTable so the bound grid
    ''' shows it, and only its caption is set here. Otherwise an unbound grid column is added. A
    ''' negative VisiblePosition leaves the position unchanged.
    ''' </summary>
    Public Sub ColumnAdd(ColumnKey As String, ColumnCaption As String, Hide As Boolean, Style As Infragistics.Win.UltraWinGrid.ColumnStyle, DataType As Type,
                         AddToTable As Boolean, VisiblePosition As Integer)

        Try
            Dim col As Infragistics.Win.UltraWinGrid.UltraGridColumn
            If Not ColumnExists(ColumnKey) Then
                Try
                    If Not SearchDataView Is Nothing AndAlso Not SearchDataView.Table Is Nothing AndAlso AddToTable Then
                        SearchDataView.Table.Columns.Add(New DataColumn(ColumnKey, DataType))
                        txtEntry.DisplayLayout.Bands(0).Columns(ColumnKey).Header.Caption = ColumnCaption
                    Else
                        txtEntry.DisplayLayout.Bands(0).Columns.Add(ColumnKey, ColumnCaption)
                    End If
                Catch ex As Exception
                End Try
            End If
            col = txtEntry.DisplayLayout.Bands(0).Columns(ColumnKey)
            col.Hidden = Hide
            col.Style = Style
            If VisiblePosition >= 0 Then col.Header.VisiblePosition = VisiblePosition
            col = Nothing

        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The arguments supply only header captions and switch columns on. Column names are always
    ''' "PrimaryKey", "ID" and "Description". For example, ("Parts", "", "Part No", "Name") gives ID
    ''' and Description columns, ValueMember "ID", DisplayMember "Description", a sort on
    ''' Description and the headers "Part No" and "Name".
    ''' </summary>
    Public Sub DataViewAdd(TableName As String, PrimaryKeyColumn As String, IDColumn As String, DescriptionColumn As String)

        Try
            Dim dtCombo As New DataTable
            Dim dvCombo As DataView
            dtCombo.TableName = TableName
            If PrimaryKeyColumn > "" Then
                dtCombo.Columns.Add("PrimaryKey", GetType(Int32))
                ValueMember = "PrimaryKey"
            End If
            If IDColumn > "" Then
                dtCombo.Columns.Add("ID", GetType(String))
                ' PrimaryKey takes precedence as the value column, and ID is used only when no key
                ' column was requested.
                If PrimaryKeyColumn <= "" Then ValueMember = "ID"
            End If

            If DescriptionColumn > "" Then
                dtCombo.Columns.Add("Description", GetType(String))
                DisplayMember = "Description"
            End If

            dvCombo = New DataView
            dvCombo.Table = dtCombo
            ' The view is bound before the sort and layout are set, because the grid band columns
            ' only exist once binding has happened.
            SearchDataView = dvCombo

            If DescriptionColumn > "" Then

                dvCombo.Sort = "Description"
                ' A lone Description column is given the combo's full width as its minimum.
                If IDColumn <= "" Then txtEntry.DisplayLayout.Bands(0).Columns("Description").MinWidth = txtEntry.Width
            ElseIf IDColumn > "" Then
                dvCombo.Sort = "ID"
            End If

            With txtEntry.DisplayLayout.Bands(0)
                If PrimaryKeyColumn > "" Then .Columns("PrimaryKey").Hidden = True
                If IDColumn > "" Then .Columns("ID").Header.Caption = IDColumn
                If DescriptionColumn > "" Then .Columns("Description").Header.Caption = DescriptionColumn
            End With


        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try


    End Sub
#End Region
#Region "Select Statement"
    Public ReadOnly Property UltraCombo As UltraWinGrid.UltraCombo
        Get
            Return txtEntry
        End Get
    End Property

    ''' <summary>
    ''' The filters are stored as SearchColumnFilters, so SetSearchDataView can reapply them, and
    ''' all existing grid filters are cleared first. A Nothing array just clears, and filters naming
    ''' unknown columns are skipped.
    ''' </summary>
    Public Sub FilterGrid(ColumnFilters() As ColumnFilter)
        'Adapted from SuGrid
        Dim Index As Integer
        Try
            SearchColumnFilters = ColumnFilters
            txtEntry.DisplayLayout.Bands(0).ColumnFilters.ClearAllFilters()
            If ColumnFilters IsNot Nothing Then
                For Each Filter As ColumnFilter In ColumnFilters
                    Index = ColumnIndex(Filter.ColumnKey)
                    If Index >= 0 Then
                        txtEntry.DisplayLayout.Bands(0).ColumnFilters(Index).LogicalOperator = Filter.LogicalOperator
                        txtEntry.DisplayLayout.Bands(0).ColumnFilters(Index).FilterConditions.Add(Filter.FilterComparison, Filter.FilterValue)
                    End If
                Next
            End If

        Catch ex As SystemException
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Restores an ascending, ungrouped sort on DisplayMember, and does nothing when that column
    ''' does not exist.
    ''' </summary>
    Public Sub ResetDefaultSorts()
        Dim BandIndex As Integer = 0
        If ColumnExists(DisplayMember) Then
            txtEntry.DisplayLayout.Bands(BandIndex).SortedColumns.Clear()
            txtEntry.DisplayLayout.Bands(BandIndex).SortedColumns.Add(DisplayMember, False, False)
        End If
    End Sub

    Public Sub ResetDefaultFilters()
        If BusLayer IsNot Nothing Then
            ' Asks the business layer for its defaults, passing True where SetSearchDataView
            ' passes False, and applies them through FilterGrid. With no business layer every
            ' filter is simply cleared.
            Dim aColumnFilters() As ColumnFilter = BusLayer.SearchColumnFilters(Me, True)
            FilterGrid(aColumnFilters)
        Else
            txtEntry.DisplayLayout.Bands(0).ColumnFilters.ClearAllFilters()
        End If
    End Sub

    Public Sub SortGrid()
        If SearchColumnSorts IsNot Nothing Then ColumnSort(SearchColumnSorts)
    End Sub

    ''' <summary>
    ''' Sorts ascending on the first ColumnsToSort visible columns in visible-position order.
    ''' Columns whose key ends in "Key" are skipped until the control is Initialized. For example,
    ''' with positions ItemKey, Code, Name, Qty and a count of 2, Code and Name are sorted.
    ''' </summary>
    Public Sub ColumnSort(ColumnsToSort As Integer)
        ColumnSort(ColumnsToSort, 0)
    End Sub

    Public Sub ColumnSort(ColumnsToSort As Integer, BandIndex As Integer)
        Dim ColumnCount As Integer
        Dim x As Integer
        Dim intColumnIndex As Integer

        Try
            ColumnCount = 0
            SortedColumnsClear(BandIndex)
            For x = 0 To txtEntry.DisplayLayout.Bands(BandIndex).Columns.Count - 1 Step 1
                intColumnIndex = ColumnIndex(x, BandIndex)
                If intColumnIndex >= 0 Then
                    With txtEntry.DisplayLayout.Bands(BandIndex).Columns(intColumnIndex)
                        If Not .Hidden Then
                            If .Key.EndsWith("Key") And Not Initialized Then Continue For
                            .SortIndicator = UltraWinGrid.SortIndicator.Ascending
                            ColumnCount += 1
                            ' The count is compared only after incrementing, so a count of 0 never
                            ' matches, and every visible column gets sorted.
                            If ColumnCount = ColumnsToSort Then Exit Sub
                        End If
                    End With
                End If
            Next


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Applies each indicator whose column exists, then scrolls to the first row so the newly
    ''' sorted top is visible.
    ''' </summary>
    Public Sub ColumnSort(ParamArray ColumnSorts() As ColumnSort)
        Try
            For Each SortClause As ColumnSort In ColumnSorts
                If ColumnExists(SortClause.ColumnKey) Then
                    txtEntry.DisplayLayout.Bands(0).Columns(SortClause.ColumnKey).SortIndicator = SortClause.SortIndicator
                End If
            Next
            txtEntry.ActiveRowScrollRegion.Scroll(Infragistics.Win.UltraWinGrid.RowScrollAction.FirstRow)
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Public Sub SortedColumnsClear(Optional ByVal BandIndex As Integer = 0)
        txtEntry.DisplayLayout.Bands(BandIndex).SortedColumns.Clear()
    End Sub

    ''' <summary>
    ''' Adds the column to the band's sort, descending or grouped when asked, and does nothing when
    ''' the column or band does not exist.
    ''' </summary>
    Public Sub SortedColumnsAdd(ByVal ColumnKey As String, Optional ByVal BandIndex As Integer = 0, Optional ByVal Descending As Boolean = False, Optional ByVal GroupBy As Boolean = False)
        Try
            If ColumnExists(ColumnKey, BandIndex) Then
                With txtEntry.DisplayLayout.Bands(BandIndex)
                    .SortedColumns.Add(ColumnKey, Descending, GroupBy)
                End With
            End If

        Catch ex As Exception

        End Try
    End Sub
#End Region
End Class
