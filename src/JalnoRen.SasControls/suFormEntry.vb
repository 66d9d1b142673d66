' Fixes every search button and label property of the entry control to a constant and hides each
' one from the property grid. It also makes editable coloring do nothing and sends validation text
' to one of two error providers. Columns is a plain holder of per-column state: edit type,
' defaulting and repeat flags, previous values, saved search filters, sorts and view, a drop-down
' and validation settings. Its constructor gives every field a starting value, so a new Columns
' has no saved search settings and no drop-down.
Imports JalnoRen.SasControls.SUEntry
Partial Public Class suFormEntry

#Region "Search Properties"
    ''' <summary>
    ''' Reads always return Hidden and writes are discarded, so no search image can be turned on
    ''' from code or from the designer.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.Description("The picture on the Search Buttton."), System.ComponentModel.DefaultValue(GetType(SearchImages), "Hidden"), System.ComponentModel.Category("SearchButtonExtended")> _
    Public Overrides Property SearchImage() As SearchImages
        Get
            Return SearchImages.Hidden
        End Get
        Set(ByVal value As SearchImages)
        End Set
    End Property

    ''' <summary>
    ''' The Add and Edit options both read False and ignore writes; the matching DefaultValue keeps
    ''' the designer from writing them out.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.Description("search screen displays Add button"), System.ComponentModel.DefaultValue(False), System.ComponentModel.Category("SearchButtonExtended")> _
    Public Overrides Property SearchAddButton() As Boolean
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property
    <System.ComponentModel.Description("search screen displays Edit buttond"), System.ComponentModel.Category("SearchButtonExtended"), System.ComponentModel.DefaultValue(False), System.ComponentModel.Browsable(False)> _
    Public Overrides Property SearchEditButton() As Boolean
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set

    End Property

#End Region

#Region "Label Properties"
    ''' <summary>
    ''' These follow the same pattern as the date entry control: constant getters, empty setters,
    ''' and Browsable(False) to keep them out of the property grid.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.Description("The position of the label in relation to the textbox."), System.ComponentModel.DefaultValue(GetType(LabelPositions), "Left"), System.ComponentModel.Category("Label")> _
    Public Overrides Property LabelPosition() As LabelPositions
        Get
            Return LabelPositions.Left
        End Get
        Set(ByVal value As LabelPositions)
        End Set

    End Property
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Category("Label"), System.ComponentModel.Description("The text contained in the label control."), System.ComponentModel.Browsable(False)> _
    Public Overrides Property LabelText() As String
        Get
            Return ""
        End Get
        Set(ByVal value As String)
        End Set

    End Property

    <System.ComponentModel.DefaultValue(GetType(System.Windows.Forms.BorderStyle), "None"), System.ComponentModel.Description("Determines if the label has a visible border."), System.ComponentModel.Category("Label"), System.ComponentModel.Browsable(False)> _
    Public Overrides Property LabelBorderStyle() As System.Windows.Forms.BorderStyle
        Get
            Return Windows.Forms.BorderStyle.None

        End Get
        Set(ByVal value As System.Windows.Forms.BorderStyle)
        End Set

    End Property

    <System.ComponentModel.DefaultValue(GetType(System.Windows.Forms.FlatStyle), "Standard"), System.ComponentModel.Browsable(False), System.ComponentModel.Category("Label"), System.ComponentModel.Description("Determines the display of the Label when users move the mouse over the Label and Click.")> _
    Public Overrides Property LabelFlatStyle() As System.Windows.Forms.FlatStyle
        Get
            Return System.Windows.Forms.FlatStyle.Standard
        End Get
        Set(ByVal value As System.Windows.Forms.FlatStyle)
        End Set

    End Property
    <System.ComponentModel.Description("Moves the label in the control. (use if label is right or bottom)"), System.ComponentModel.Browsable(False), System.ComponentModel.Category("Label")> _
    Public Overrides Property LabelLocation() As System.Drawing.Point
        Get
            Dim lp As New Point(0, 0)
            Return lp
        End Get
        Set(ByVal value As System.Drawing.Point)
        End Set

    End Property
    ''' <summary>
    ''' The index is ignored; every position gives the origin.
    ''' </summary>
    <System.ComponentModel.Category("Label"), System.ComponentModel.Description("The label location for each label position"), System.ComponentModel.Browsable(False)> _
    Public Overrides Property LabelLocation(ByVal LabelPosition As LabelPositions) As System.Drawing.Point
        Get
            Dim lp As New Point(0, 0)
            Return lp
        End Get
        Set(ByVal value As System.Drawing.Point)
        End Set

    End Property
    <System.ComponentModel.DefaultValue(GetType(System.Drawing.ContentAlignment), "MiddleLeft"), System.ComponentModel.Description("Determines the position of the text within the label."), System.ComponentModel.Category("Label"), System.ComponentModel.Browsable(False)> _
    Public Overrides Property LabelTextAlign() As System.Drawing.ContentAlignment
        Get
            Return System.Drawing.ContentAlignment.MiddleLeft
        End Get
        Set(ByVal value As System.Drawing.ContentAlignment)
        End Set


    End Property
    <System.ComponentModel.Category("Label"), System.ComponentModel.Browsable(False), System.ComponentModel.Description("If true the first character preceded by an ampersand(&) will be used as the labels mnemonic key."), System.ComponentModel.DefaultValue(True)> _
    Public Overrides Property UseMnemomic() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property
    <System.ComponentModel.Description("Indicates whether the label is enabled."), System.ComponentModel.DefaultValue(False), System.ComponentModel.Browsable(False), System.ComponentModel.Category("Label")> _
    Public Overrides Property LabelEnabled() As Boolean
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Does nothing, so the textbox keeps whatever colors it already has when the editable state
    ''' changes.
    ''' </summary>
    Public Overrides Sub EditableColors(ByVal EditableValue As Boolean)
    End Sub

    ''' <summary>
    ''' Uses the same selection as the date entry control: messages come before ValidCode, an error
    ''' comes before a warning, and the other provider is cleared whenever one is set.
    ''' </summary>
    Protected Overrides Sub SetValidationMessage()
        If Me.DesignMode = True Or ParentFormIsClosing() Then Exit Sub

        Dim bcserr As Boolean = (Me.ValidationMessageError = "")
        Dim bcswarn As Boolean = (Me.ValidationMessageWarning = "")

        If bcserr = True And bcswarn = True Then
            Me.epWarning.SetError(Me, "")
            Me.epCritical.SetError(Me, "")
            ' For example, ValidCode InvalidFormat shows the fixed text Invalid Data on
            ' epCritical. Any code other than the three listed leaves both providers empty.
            Select Case Me.ValidCode
                Case ValidationCodes.InvalidData, ValidationCodes.InvalidFormat
                    Me.epCritical.SetError(Me, "Invalid Data")
                Case ValidationCodes.WarningError
                    Me.epWarning.SetError(Me, CType(Me.ValidCode, System.Enum).ToString)
            End Select
        Else

            ' Reached only when at least one message is non-empty. With the error "Too long" and
            ' the warning "Check" both set, only Too long appears, on epCritical.
            If Me.ValidationMessageError <> "" Then
                Me.epWarning.SetError(Me, "")
                Me.epCritical.SetError(Me, Me.ValidationMessageError)


            ElseIf Me.ValidationMessageWarning <> "" Then
                Me.epCritical.SetError(Me, "")
                Me.epWarning.SetError(Me, Me.ValidationMessageWarning)
            End If
        End If
    End Sub
    ''' <summary>
    ''' txtEntry exists only after InitializeComponent, so EntryBox is assigned after that call.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        EntryBox = txtEntry
    End Sub

End Class

''' <summary>
''' Per-column settings record identified by ColumnKey. Its fields are Friend, so any code in the
''' assembly can read and set them directly.
''' </summary>
Friend Class Columns
    Friend ColumnKey As String
    Friend ColumnEditType As EditTypes
    Friend Defaulted As Boolean
    Friend ImageIndex As Integer
    ''' <summary>
    ''' Starts as an empty dictionary rather than Nothing, so lookups and adds work without a null
    ''' check.
    ''' </summary>
    Friend colPrev As Generic.Dictionary(Of String, String)
    Friend PreviousValue As String
    Friend Repeat As Boolean
    ''' <summary>
    ''' Nullable, so it has a third state; the constructor leaves it Nothing, meaning neither True
    ''' nor False has been set.
    ''' </summary>
    Friend Required As Boolean?
    'Search info
    Friend SearchSettingsSaved As Boolean
    ''' <summary>
    ''' These three start as Nothing, together with SearchSettingsSaved set to False.
    ''' </summary>
    Friend SearchColumnFilters As NortaNix.ColumnFilter()
    Friend SearchColumnSorts As NortaNix.ColumnSort()
    Friend SearchDataView As System.Data.DataView
    Friend Imported As Boolean
    ''' <summary>
    ''' The field initializer creates a suGridDropDown, but the constructor body runs after it and
    ''' sets DropDown to Nothing. A new Columns therefore has no drop-down until one is assigned.
    ''' </summary>
    Friend DropDown As New suGridDropDown
    ''' <summary>
    ''' Typed Object; the constructor starts it as an empty string rather than Nothing.
    ''' </summary>
    Friend DefaultValue As Object
    Friend ValidateCellErrors As Boolean
    Friend ValidateMask As String
    Friend Sub New(ByVal ColumnKey As String)

        Me.ColumnKey = ColumnKey
        Me.ColumnEditType = EditTypes.AnyType
        Me.Defaulted = False
        Me.ImageIndex = -1

        'Repeat original cell value for new records
        Me.Repeat = False
        Me.PreviousValue = ""
        Me.colPrev = New Generic.Dictionary(Of String, String)
        Me.SearchSettingsSaved = False
        Me.SearchColumnFilters = Nothing
        Me.SearchColumnSorts = Nothing
        Me.SearchDataView = Nothing
        Me.Imported = False
        Me.DropDown = Nothing
        Me.DefaultValue = ""
        Me.ValidateCellErrors = False
        Me.ValidateMask = ""
    End Sub


End Class
