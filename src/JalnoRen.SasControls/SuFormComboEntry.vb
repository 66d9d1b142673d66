' A combo-entry variant of SuComboEntry with no search button and no label. Each overridden search
' and label property is hidden from the designer, returns a fixed value and ignores what is
' assigned. Because those setters discard values, the constructor writes the hidden state straight
' into bytSearchImage and bytLabelPosition and stretches txtEntry to the control's width.
' Validation feedback goes through two error providers, epCritical and epWarning, and the
' editability colour override does nothing.
Imports JalnoRen.Interfaces
Imports NortaNix
Imports System.ComponentModel

<CLSCompliant(False), DefaultEvent("TextBoxTextChanged"), DefaultProperty("TextBoxText")> _
Public Class suFormComboEntry
    Inherits SuComboEntry

#Region "properties"

    ''' <summary>
    ''' Fixed at Hidden. The empty setter means neither the designer nor code can bring the search
    ''' button back through this property.
    ''' </summary>
    <Category("SearchButtonExtended"), _
    DefaultValue(GetType(SearchImages), "Hidden"), _
    Browsable(False), _
    Description("The picture on the Search Buttton.")> _
    Public Overrides Property SearchImage() As SearchImages
        Get
            Return SearchImages.Hidden
        End Get
        Set(ByVal Value As SearchImages)

        End Set
    End Property

    <Category("SearchButtonExtended"), _
    DefaultValue(False), _
    Browsable(False), _
    Description("search screen displays Add button")> _
    Public Overrides Property SearchAddButton() As Boolean
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    <Category("SearchButtonExtended"), _
    DefaultValue(False), _
    Browsable(False), _
    Description("search screen displays Edit buttond")> _
    Public Overrides Property SearchEditButton() As Boolean
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    ''' <summary>
    ''' Returns zero, consistent with the hidden search button.
    ''' </summary>
    Protected Overrides Function SearchWidth() As Integer
        Return 0
    End Function

    ''' <summary>
    ''' Like the other label properties below, the getter returns a constant and the setter does
    ''' nothing, so the label keeps its fixed state whatever is assigned.
    ''' </summary>
    <Category("Label"), _
    DefaultValue(GetType(LabelPositions), "Left"), _
    Browsable(False), _
    Description("The position of the label in relation to the textbox.")> _
    Public Overrides Property LabelPosition() As LabelPositions
        Get
            Return LabelPositions.Left

        End Get
        Set(ByVal Value As LabelPositions)

        End Set
    End Property

    <Category("Label"), _
    DefaultValue(""), _
    Browsable(False), _
    Description("The text contained in the label control.")> _
    Public Overrides Property LabelText() As String
        Get
            Return ""
        End Get
        Set(ByVal Value As String)

        End Set
    End Property

    <Category("Label"), _
    DefaultValue(GetType(BorderStyle), "None"), _
    Browsable(False), _
    Description("Determines if the label has a visible border.")> _
    Public Overrides Property LabelBorderStyle() As BorderStyle
        Get
            Return BorderStyle.None

        End Get
        Set(ByVal Value As BorderStyle)

        End Set
    End Property

    <Category("Label"), _
    DefaultValue(GetType(FlatStyle), "Standard"), _
    Browsable(False), _
    Description("Determines the display of the Label when users move the mouse over the Label and Click.")> _
    Public Overrides Property LabelFlatStyle() As FlatStyle
        Get
            Return FlatStyle.Standard

        End Get
        Set(ByVal Value As FlatStyle)

        End Set
    End Property

    <Category("Label"), _
    Browsable(False), _
    Description("Moves the label in the control. (use if label is right or bottom)")> _
    Public Overrides Property LabelLocation() As System.Drawing.Point
        Get
            ' Both LabelLocation overloads return the origin (0, 0) for any position and discard
            ' assignments.
            Dim pteLabelLocation As New Point(0, 0)
            Return pteLabelLocation
        End Get
        Set(ByVal Value As System.Drawing.Point)

        End Set
    End Property


    <Category("Label"), _
    Browsable(False), _
    Description("The label location for each label position")> _
    Public Overrides Property LabelLocation(ByVal LabelPosition As LabelPositions) As Point
        Get
            Dim pteLabelLocation As New Point(0, 0)
            Return pteLabelLocation
        End Get
        Set(ByVal Value As Point)

        End Set
    End Property

    <Category("Label"), _
    DefaultValue(GetType(ContentAlignment), "MiddleLeft"), _
    Browsable(False), _
    Description("Determines the position of the text within the label.")> _
    Public Overrides Property LabelTextAlign() As ContentAlignment
        Get
            Return ContentAlignment.MiddleLeft
        End Get
        Set(ByVal Value As ContentAlignment)

        End Set
    End Property

    <Category("Label"), _
    DefaultValue(True), _
    Browsable(False), _
    Description("If true the first character preceded by an ampersand(&) will be used as the labels mnemonic key.")> _
    Public Overrides Property UseMnemomic() As Boolean
        Get
            ' UseMnemomic stays True while LabelEnabled below stays False, regardless of
            ' assignments.
            Return True
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    <Category("Label"), _
    DefaultValue(False), _
    Browsable(False), _
    Description("Indicates whether the label is enabled.")> _
    Public Overrides Property LabelEnabled() As Boolean
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

#End Region
    Protected Overrides Sub SetValidationMessage()
        ' Skipped in the designer and while the parent form is closing, so neither provider is
        ' updated then.
        If Me.DesignMode Or ParentFormIsClosing() Then Exit Sub

        ' With no explicit messages, both providers are cleared first and the icon is then chosen
        ' from ValidCode alone; other codes leave both cleared.
        If ValidationMessageError = "" And ValidationMessageWarning = "" Then
            epWarning.SetError(Me, "")
            epCritical.SetError(Me, "")

            Select Case ValidCode
                Case ValidationCodes.InvalidData, ValidationCodes.InvalidFormat
                    ' InvalidData and InvalidFormat share one generic critical text.
                    epCritical.SetError(Me, "Invalid Data")
                Case ValidationCodes.WarningError
                    ' The warning text is the enum member's name, e.g. "WarningError".
                    epWarning.SetError(Me, ValidCode.ToString)
            End Select

        ElseIf ValidationMessageError <> "" Then
            epWarning.SetError(Me, "")
            epCritical.SetError(Me, ValidationMessageError)
        ElseIf ValidationMessageWarning <> "" Then
            epCritical.SetError(Me, "")
            epWarning.SetError(Me, ValidationMessageWarning)
        End If
    End Sub


    ''' <summary>
    ''' This empty override does not call the base, so editability leaves this control's colours
    ''' unchanged.
    ''' </summary>
    Public Overrides Sub EditableColors(ByVal EditableValue As Boolean)
    End Sub


    Public Sub New()
        InitializeComponent()
        ' With no label or button, the text box takes the full control width as sized at
        ' construction time.
        txtEntry.Width = Me.Width
        ' Backing fields are set directly because the overridden SearchImage and LabelPosition
        ' setters ignore assignments.
        bytSearchImage = SearchImages.HideAndResize
        bytLabelPosition = LabelPositions.Hidden
        ' Gives the base class its reference to the entry box, as SUEntry's constructor does.
        Me.EntryBox = txtEntry

    End Sub

End Class
