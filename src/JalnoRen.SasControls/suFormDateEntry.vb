' Fixes every label property of this date entry control to a constant and hides it from the
' property grid, so the control has no label that can be configured. It also picks which of its
' two error providers shows a message after validation. Its textbox keeps the standard window
' colors whatever the editable state, and the constructor connects the designer-created textbox as
' the entry box.
Partial Public Class SuFormDateEntry

#Region "Label Properties"
    ''' <summary>
    ''' The getter returns a constant and the setter drops the value, so assignments from code or
    ''' from designer files have no effect. The DefaultValue attribute matches the constant, so the
    ''' designer finds no changed value to write out.
    ''' </summary>
    <System.ComponentModel.DefaultValue(GetType(LabelPositions), "Left"), System.ComponentModel.Description("The position of the label in relation to the textbox."), System.ComponentModel.Browsable(False), System.ComponentModel.Category("Label")> _
    Public Overrides Property LabelPosition() As LabelPositions
        Get
            Return LabelPositions.Left
        End Get
        Set(ByVal value As LabelPositions)
        End Set

    End Property
    <System.ComponentModel.DefaultValue(""), System.ComponentModel.Browsable(False), System.ComponentModel.Category("Label"), System.ComponentModel.Description("The text contained in the label control.")> _
    Public Overrides Property LabelText() As String
        Get
            Return ""
        End Get
        Set(ByVal value As String)
        End Set

    End Property

    <System.ComponentModel.Category("Label"), System.ComponentModel.Description("Determines if the label has a visible border."), System.ComponentModel.Browsable(False), System.ComponentModel.DefaultValue(GetType(System.Windows.Forms.BorderStyle), "None")> _
    Public Overrides Property LabelBorderStyle() As System.Windows.Forms.BorderStyle
        Get
            Return System.Windows.Forms.BorderStyle.None

        End Get
        Set(ByVal value As System.Windows.Forms.BorderStyle)
        End Set

    End Property

    <System.ComponentModel.Description("Determines the display of the Label when users move the mouse over the Label and Click."), System.ComponentModel.Browsable(False), System.ComponentModel.Category("Label"), System.ComponentModel.DefaultValue(GetType(System.Windows.Forms.FlatStyle), "Standard")> _
    Public Overrides Property LabelFlatStyle() As System.Windows.Forms.FlatStyle
        Get
            Return System.Windows.Forms.FlatStyle.Standard
        End Get
        Set(ByVal value As System.Windows.Forms.FlatStyle)
        End Set

    End Property
    <System.ComponentModel.Category("Label"), System.ComponentModel.Description("Moves the label in the control. (use if label is right or bottom)"), System.ComponentModel.Browsable(False)> _
    Public Overrides Property LabelLocation() As System.Drawing.Point
        Get
            ' A new Point at the origin is returned on each read; the indexed overload below does
            ' the same for every LabelPosition.
            Dim lp As New Point(0, 0)
            Return lp
        End Get
        Set(ByVal value As System.Drawing.Point)
        End Set

    End Property
    <System.ComponentModel.Description("The label location for each label position"), System.ComponentModel.Category("Label"), System.ComponentModel.Browsable(False)> _
    Public Overrides Property LabelLocation(ByVal LabelPosition As LabelPositions) As System.Drawing.Point
        Get
            Dim lp As New Point(0, 0)
            Return lp
        End Get
        Set(ByVal value As System.Drawing.Point)
        End Set

    End Property
    <System.ComponentModel.Category("Label"), System.ComponentModel.Description("Determines the position of the text within the label."), System.ComponentModel.Browsable(False), System.ComponentModel.DefaultValue(GetType(System.Drawing.ContentAlignment), "MiddleLeft")> _
    Public Overrides Property LabelTextAlign() As System.Drawing.ContentAlignment
        Get
            Return System.Drawing.ContentAlignment.MiddleLeft
        End Get
        Set(ByVal value As System.Drawing.ContentAlignment)
        End Set

    End Property
    <System.ComponentModel.DefaultValue(True), System.ComponentModel.Description("If true the first character preceded by an ampersand(&) will be used as the labels mnemonic key."), System.ComponentModel.Category("Label"), System.ComponentModel.Browsable(False)> _
    Public Overrides Property UseMnemomic() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set

    End Property
    <System.ComponentModel.Category("Label"), System.ComponentModel.DefaultValue(False), System.ComponentModel.Description("Indicates whether the label is enabled."), System.ComponentModel.Browsable(False)> _
    Public Overrides Property LabelEnabled() As Boolean
        Get
            ' Reads report a disabled label, and writing True changes nothing.
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property
#End Region
    ''' <summary>
    ''' Shows at most one message, on either epCritical or epWarning. The two message strings decide
    ''' it first, and ValidCode decides it only when both are empty.
    ''' </summary>
    Protected Overrides Sub SetValidationMessage()
        ' Or does not short-circuit, so ParentFormIsClosing is called even in design mode; either
        ' condition leaves both providers as they were.
        If Me.DesignMode = True Or ParentFormIsClosing() Then Exit Sub

        ' Comparing with "" also counts a Nothing message as empty, because Visual Basic string
        ' comparison treats Nothing as an empty string.
        Dim bcserr As Boolean = (Me.ValidationMessageError = "")
        Dim bcswarn As Boolean = (Me.ValidationMessageWarning = "")

        ' With no text messages, both providers are cleared first, so a ValidCode not listed below
        ' leaves no icon at all.
        If bcserr = True And bcswarn = True Then
            Me.epWarning.SetError(Me, "")
            Me.epCritical.SetError(Me, "")
            Select Case Me.ValidCode
                Case ValidationCodes.InvalidData, ValidationCodes.InvalidFormat
                    Me.epCritical.SetError(Me, "Invalid Data")
                Case ValidationCodes.WarningError
                    ' The enum member's name becomes the text, so the tooltip reads WarningError.
                    Me.epWarning.SetError(Me, CType(Me.ValidCode, System.Enum).ToString)
            End Select

        Else
            ' An error beats a warning: when both are set only the error is shown, and the warning
            ' provider is cleared so a single icon appears.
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
    ''' EditableValue is ignored; the textbox gets the system window and text colors in both states.
    ''' </summary>
    Public Overrides Sub EditableColors(ByVal EditableValue As Boolean)
        txtEntry.BackColor = System.Drawing.SystemColors.Window
        txtEntry.ForeColor = System.Drawing.SystemColors.WindowText
    End Sub
    ''' <summary>
    ''' InitializeComponent must run first because it creates txtEntry; assigning EntryBox
    ''' afterwards lets code written against EntryBox reach this textbox.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        EntryBox = txtEntry
    End Sub

End Class
