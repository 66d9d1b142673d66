''' <summary>
''' Provides a date-entry control that limits an inherited entry-control base to dates, with a
''' wrapped editor, txtEntry, holding the actual state. Value is the central path: TextBoxText reads
''' and writes through it, and its setter clears the editor for anything that is not a date inside
''' the MinDate..MaxDate range kept on the editor. The numeric, lookup and search-image options
''' inherited from the base return fixed values and ignore assignments. EditType switches the editor
''' between a full date mask and a month/year mask. Before the dropdown opens, the editor's date is
''' seeded from DefaultText or moved into range, and after validation a change test runs before the
''' base validation.
''' </summary>
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1726")> _
<System.ComponentModel.DefaultEvent("TextBoxTextChanged"), CLSCompliant(False), _
System.ComponentModel.DefaultProperty("TextBoxText")> _
Public Class SuDateEntry

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' EntryBox and EntryLabel are assigned after InitializeComponent because txtEntry and lblEntry
    ''' only exist once the designer code has created them.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        EntryBox = Me.txtEntry
        EntryLabel = Me.lblEntry
    End Sub

#End Region

    <System.ComponentModel.Category("Data"), System.ComponentModel.Browsable(True), System.ComponentModel.DefaultValue(GetType(Global.JalnoRen.SasControls.EditTypes), "DateType"), System.ComponentModel.Description("This is the type of data that can be keyed into the textbox")> _
    Public Overrides Property EditType() As EditTypes
        Get
            ' Any stored base value other than DateType or FiscalType reads back as DateType, so
            ' DisplayOnly, EmployerIDType or any other value never leaks out of this date control.
            Select Case MyBase.EditType
                Case EditTypes.DateType, EditTypes.FiscalType
                    Return MyBase.EditType
                Case EditTypes.DisplayOnly, EditTypes.EmployerIDType
                    Return EditTypes.DateType
                Case Else
                    Return EditTypes.DateType
            End Select
        End Get
        Set(ByVal Value As EditTypes)
            ' Only FiscalType selects the month/year mask; every other value, including
            ' DisplayOnly, is stored as DateType and restores the month/day/year mask.
            If Value = EditTypes.FiscalType Then
                MyBase.EditType = EditTypes.FiscalType
                txtEntry.MaskInput = "{LOC}mm/yyyy"
            Else
                MyBase.EditType = EditTypes.DateType
                txtEntry.MaskInput = "{LOC}mm/dd/yyyy"
            End If
        End Set
    End Property

    ''' <summary>
    ''' The result is set to True before the focus and dropdown calls, so the function still reports
    ''' True when either call throws and the exception is only logged.
    ''' </summary>
    Public Overrides Function SearchHandled() As Boolean
        Try
            SearchHandled = True
            ' Focus is given first only when the editor is not already editing; DropDown then
            ' raises BeforeDropDown, which positions the calendar.
            If Not txtEntry.IsInEditMode Then txtEntry.Focus()
            txtEntry.DropDown()
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Function

    <System.ComponentModel.Description("The text contained in the text control."), _
    System.ComponentModel.Category("TextBox"), _
    System.ComponentModel.Browsable(False)> _
     Public Overrides Property TextBoxText() As String
        Get
            ' Nothing, DBNull and non-date values all give an empty string; any date is shown as
            ' MM/dd/yyyy even when the fiscal month/year mask is active.
            If Value IsNot Nothing AndAlso Not Value Is DBNull.Value AndAlso EVDEREL.EVDERELDates.IsDate(Value) Then
                Return CDate(Value).ToString("MM/dd/yyyy")
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value As String)
            ' Writing text goes through Value, so unparseable or out-of-range text clears the
            ' editor instead of being kept.
            Me.Value = Value
        End Set
    End Property

    Public Overrides Property PreviousText() As String
        Get
            Return MyBase.PreviousText
        End Get
        Set(ByVal Value As String)
            ' An empty string is stored unchanged. Text that the two-flag DateValue overload
            ' returns as DBNull is stored as empty. Any other text is normalized to MM/dd/yyyy, so
            ' later comparisons see one format.
            If Value = "" Then
                MyBase.PreviousText = Value
            Else
                If EVDEREL.EVDERELDates.DateValue(Value, False, False) Is DBNull.Value Then
                    MyBase.PreviousText = ""
                Else
                    MyBase.PreviousText = EVDEREL.EVDERELDates.DateValue(Value, Date.Today).ToString("MM/dd/yyyy")
                End If
            End If
        End Set
    End Property

    <System.ComponentModel.Description("Gets/sets the current control's value"), _
    System.ComponentModel.Browsable(True), System.ComponentModel.DefaultValue(GetType(Object), Nothing), _
    System.ComponentModel.Category("Data")> _
    Public Property Value() As Object
        Get
            ' Returns whatever the editor holds, which can be Nothing after the setter rejects a
            ' value.
            Return txtEntry.Value
        End Get
        Set(ByVal Value As Object)
            ' AndAlso keeps CDate from running on non-dates. Both bounds are inclusive, so exactly
            ' MinDate or MaxDate is accepted, and anything else clears the editor.
            If EVDEREL.EVDERELDates.IsDate(Value) AndAlso CDate(Value) >= MinDate AndAlso CDate(Value) <= MaxDate Then
                txtEntry.Value = CDate(Value)
            Else
                txtEntry.Value = Nothing
            End If
        End Set
    End Property

    ''' <summary>
    ''' Each numeric option from here through TextBoxValue has a getter that returns a fixed value
    ''' and a setter that discards its input. These options are also hidden from the property grid.
    ''' </summary>
    <System.ComponentModel.Category("Data"), _
    System.ComponentModel.DefaultValue(False), _
    System.ComponentModel.Browsable(False), _
    System.ComponentModel.Description("For numeric entries: Display with comma/allow user to key comma")> _
    Public Overrides Property AllowComma() As Boolean
        Get
            ' Commas never apply to dates, so the getter is fixed and any assignment is dropped.
            Return False
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    <System.ComponentModel.Category("Data"), System.ComponentModel.DefaultValue(False), System.ComponentModel.Browsable(False), System.ComponentModel.Description("For numeric entries: Allows decimal entries")> _
    Public Overrides Property AllowDecimals() As Boolean
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    <System.ComponentModel.Category("Data"), System.ComponentModel.DefaultValue(False), System.ComponentModel.Browsable(False), System.ComponentModel.Description("For numeric entries: Allow negative entries.")> _
    Public Overrides Property AllowNegatives() As Boolean
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    <System.ComponentModel.Category("Data"), System.ComponentModel.DefaultValue(False), System.ComponentModel.Browsable(False), System.ComponentModel.Description("Will allow zero in a required field.")> _
    Public Overrides Property AllowZeros() As Boolean
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    <System.ComponentModel.Category("Data"), System.ComponentModel.DefaultValue(False), _
    System.ComponentModel.Browsable(False), _
    System.ComponentModel.Description("Will not automatically display an error if Lookup fails.")> _
    Public Overrides Property AllowLookUpNotFound() As Boolean
        Get
            ' A date has no lookup, so this always reads False regardless of what was assigned.
            Return False
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    <System.ComponentModel.Category("Data"), System.ComponentModel.DefaultValue(CType(0, Byte)), _
    System.ComponentModel.Browsable(False), _
    System.ComponentModel.Description("For numeric entries: Maximum number of digits allowed after the decimal. Leave 0 for unlimited.")> _
    Public Overrides Property Decimals() As Byte
        Get
            Return 0
        End Get
        Set(ByVal Value As Byte)

        End Set
    End Property

    <System.ComponentModel.Category("TextBox"), System.ComponentModel.DefaultValue(False), _
    System.ComponentModel.Browsable(False), _
    System.ComponentModel.Description("Indicates that the selection should be hidden when the TextBox loses focus.")> _
    Public Overrides Property HideSelection() As Boolean
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    <System.ComponentModel.Category("SearchButtonExtended"), _
    System.ComponentModel.DefaultValue(GetType(SearchImages), "HideAndResize"), _
    System.ComponentModel.Description("The picture on the Search Buttton."), _
    System.ComponentModel.Browsable(False)> _
    Public Overrides Property SearchImage() As SearchImages
        Get
            ' The search button image is pinned to HideAndResize and assignments are ignored.
            Return SearchImages.HideAndResize
        End Get
        Set(ByVal Value As SearchImages)

        End Set
    End Property

    <System.ComponentModel.Category("BehaviorExtended"), System.ComponentModel.DefaultValue(False), _
    System.ComponentModel.Browsable(False), _
    System.ComponentModel.Description("Not applicable")> _
     Public Overrides Property Incrementable() As Boolean
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    <System.ComponentModel.Category("Data"), System.ComponentModel.Browsable(False), _
    System.ComponentModel.Description("Gets & sets the Maximum value for the up-Down control. Can be used in code for the other controls")> _
     Public Overrides Property Maximum() As Decimal
        Get
            ' The getter returns 0 through assignment to the property name; the setter keeps
            ' nothing.
            Maximum = 0
        End Get
        Set(ByVal Value As Decimal)

        End Set
    End Property

    <System.ComponentModel.Category("Data"), System.ComponentModel.Browsable(False), _
    System.ComponentModel.Description("Gets & sets the Minimum value for the up-Down control. Can be used in code for the other controls")> _
    Public Overrides Property Minimum() As Decimal
        Get
            Minimum = 0
        End Get
        Set(ByVal Value As Decimal)

        End Set
    End Property

    <System.ComponentModel.Category("Data"), System.ComponentModel.Browsable(False), System.ComponentModel.Description("Decimal value of text box.")> _
    Public Overrides ReadOnly Property TextBoxValue() As Decimal
        Get
            ' Dates have no decimal reading, so callers of this property always get 0.
            Return 0
        End Get
    End Property

    <System.ComponentModel.Browsable(True), System.ComponentModel.Category("Validation"), System.ComponentModel.Description("Gets/set the maximum date that will be accepted by the control."), _
    System.ComponentModel.DefaultValue(GetType(Date), "12/31/2099")> _
      Public Property MaxDate() As Date
        Get
            ' The limits live on the editor, so the Value setter and BeforeDropDown both read the
            ' editor's current bounds.
            Return txtEntry.MaxDate
        End Get
        Set(ByVal Value As Date)
            txtEntry.MaxDate = Value
        End Set
    End Property

    <System.ComponentModel.Category("Validation"), _
    System.ComponentModel.Description("Gets/set the minimum date that will be accepted by the control."), _
    System.ComponentModel.Browsable(True), System.ComponentModel.DefaultValue(GetType(Date), "1/1/1900")> _
    Public Property MinDate() As Date
        Get
            Return txtEntry.MinDate
        End Get
        Set(ByVal Value As Date)
            txtEntry.MinDate = Value
        End Set
    End Property

    <System.ComponentModel.Category("TextBox"), _
         System.ComponentModel.Description("Gets/set the display style for the control dropdown button."), _
         System.ComponentModel.Browsable(True), _
         System.ComponentModel.DefaultValue(GetType(Infragistics.Win.ButtonDisplayStyle), "Always")> _
    Public Property DropDownButtonDisplayStyle() As Infragistics.Win.ButtonDisplayStyle
        Get
            ' Passes straight through to the editor's dropdown button setting.
            Return txtEntry.DropDownButtonDisplayStyle
        End Get
        Set(ByVal Value As Infragistics.Win.ButtonDisplayStyle)
            txtEntry.DropDownButtonDisplayStyle = Value
        End Set
    End Property

    <System.ComponentModel.Description("If true, the user can't type into this box."), System.ComponentModel.Browsable(True), System.ComponentModel.Category("TextBox"), System.ComponentModel.DefaultValue(False)> _
    Public Overrides Property TextBoxReadOnly() As Boolean
        Get
            ' Read-only state is held only by the editor, not by the base class.
            Return txtEntry.ReadOnly
        End Get
        Set(ByVal NewValue As Boolean)
            txtEntry.ReadOnly = NewValue
        End Set
    End Property

    Public Overrides Function DateValue() As Date
        ' The time part of the editor's DateTime is dropped, so callers get midnight of the
        ' entered day.
        Return txtEntry.DateTime.Date
    End Function

    Private Sub txtEntry_BeforeDropDown(ByVal sender As Object, _
        ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEntry.BeforeDropDown
        Try
            'Set the edit data to match the input data
            If EVDEREL.EVDERELDates.IsDate(DefaultText) And Not EVDEREL.EVDERELDates.IsDate(TextBoxText) Then
                txtEntry.DateTime = EVDEREL.EVDERELDates.DateValue(DefaultText)
                Exit Sub
            End If
            ' The comparisons include the bounds, so a DateTime exactly equal to MinDate or
            ' MaxDate is also repositioned. If the whole range ends before today the calendar
            ' opens on MaxDate; if it starts after today it opens on MinDate; otherwise it opens
            ' on today.
            If txtEntry.DateTime <= MinDate Or txtEntry.DateTime >= MaxDate Then
                If MaxDate < Date.Today Then
                    txtEntry.DateTime = MaxDate
                ElseIf MinDate > Date.Today Then
                    txtEntry.DateTime = MinDate
                Else
                    txtEntry.DateTime = Date.Today
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtEntry_Validated(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles txtEntry.Validated
        Try
            ' Validation is skipped in the designer and while the owning SasForm is running its
            ' tab-change events.
            If Me.DesignMode Then Exit Sub
            If SasForm IsNot Nothing AndAlso SasForm.InSelectedTabChangingEvents Then Exit Sub
            ' ValidCode is reset to Unknown before TestChanged and ValidateControl run, so each
            ' validation pass starts from an undecided state; failures are logged with this
            ' method's name.
            ValidCode = ValidationCodes.Unknown
            TestChanged(sender, e)
            Me.ValidateControl()
        Catch ex As Exception
            SharedFunctions.LogSystemException(Me, ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

End Class
