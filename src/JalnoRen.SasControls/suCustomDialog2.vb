' A message dialog built at run time from properties the caller sets before showing it: message,
' title, button labels, and optionally a single-line entry and a check box. Load creates the entry
' and check box, then SetButtons sizes the form around them and adds one button per label,
' right-aligned beneath panMain. Pressing a button stores its caption in OptionSelected and is the
' only ordinary way out, because FormClosing cancels every close until bolFormIsClosing is set.
' The entry text and check box state are read back from the live controls after the dialog closes.
Option Compare Text
Option Strict On
Option Explicit On

Public Class suCustomDialog2

    ''' <summary>
    ''' Both controls are created only in Load, and only when EntryShow or CheckBoxShow is set, so
    ''' they stay Nothing otherwise.
    ''' </summary>
    Dim suEntry1 As SUEntry
    Dim suCheckBox1 As SuCheckBox
    Dim strEntryLabelText As String = ""
    Dim strTextBoxText As String = ""
    Dim intEntryMaxLength As Integer = 40
    Dim ccEntryCharacterCasing As CharacterCasing = CharacterCasing.Normal
    Dim bolEntryShow As Boolean = False
    Dim bolCheckBoxShow As Boolean = False
    Dim bolCheckBoxChecked As Boolean = False

    ''' <summary>
    ''' Only ButtonClick and a failed SetButtons set this, so the close box, Alt+F4 and code calling
    ''' Close are all cancelled until a button is pressed.
    ''' </summary>
    Dim bolFormIsClosing As Boolean = False
    Private Sub suCustomDialog2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        e.Cancel = Not bolFormIsClosing
    End Sub

    Dim strButtons() As String
    Dim strFormMessage As String = "School Accounting System"
    Dim strFormText As String = ""
    Dim strSelection As String = ""
    Dim strCheckBoxText As String = ""

    ''' <summary>
    ''' The order matters: the entry and check box must exist before SetButtons measures them to
    ''' size the form.
    ''' </summary>
    Private Sub suCustomDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lblMessage.Text = strFormMessage
        Me.Text = strFormText
        If bolEntryShow Then
            EntrySetup()
        End If
        If bolCheckBoxShow Then
            CheckBoxSetup()
        End If
        SetButtons()
        If bolEntryShow Then
            suEntry1.Focus()
        End If
    End Sub

    Public Property EntryCharacterCasing() As CharacterCasing
        Get
            Return ccEntryCharacterCasing
        End Get
        Set(ByVal Value As CharacterCasing)
            ccEntryCharacterCasing = Value
        End Set
    End Property
    Public Property EntryShow() As Boolean
        Get
            Return bolEntryShow
        End Get
        Set(ByVal Value As Boolean)
            bolEntryShow = Value
        End Set
    End Property
    Public Property EntryLabelText() As String
        Get
            Return strEntryLabelText
        End Get
        Set(ByVal Value As String)
            strEntryLabelText = Value
        End Set
    End Property

    Public Property EntryMaxLen() As Integer
        Get
            Return intEntryMaxLength
        End Get
        Set(ByVal Value As Integer)
            intEntryMaxLength = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter only seeds the text used when the entry is created, while the getter reads the
    ''' live entry, which exists only after Load ran with EntryShow set.
    ''' </summary>
    Public Property EntryTextBoxText() As String
        Get
            Return suEntry1.TextBoxText
        End Get
        Set(ByVal Value As String)
            strTextBoxText = Value
        End Set
    End Property

    Private Sub EntrySetup()
        suEntry1 = New SUEntry
        suEntry1.CharacterCasing = ccEntryCharacterCasing
        suEntry1.LabelText = EntryLabelText
        Dim Entry_Height As Integer
        ' The label width, measured with EVDEREL.EVDERELMisc.MeasureString, becomes the text box's
        ' left offset, so the box starts right where the label ends.
        Dim Length As SizeF = EVDEREL.EVDERELMisc.MeasureString(EntryLabelText, suEntry1.LabelFontGet(), 2)
        ' The width is measured on EntryMaxLen copies of "W", a wide glyph, so with the default of
        ' 40 the box fits 40 wide characters.
        Dim Entry_Width As SizeF = EVDEREL.EVDERELMisc.MeasureString("".PadRight(EntryMaxLen, "W"c), suEntry1.LabelFontGet())
        ' The entry sits 20 pixels below the message or 10 below the question picture, whichever
        ' is lower, so it never overlaps either.
        Entry_Height = lblMessage.Top + lblMessage.Height + 20
        If Entry_Height < picQuestion.Top + picQuestion.Height + 10 Then
            Entry_Height = picQuestion.Top + picQuestion.Height + 10
        End If
        suEntry1.Location = New Point(16, Entry_Height)
        suEntry1.MaxLength = EntryMaxLen
        suEntry1.Name = "suEntry1"
        suEntry1.TextBoxLocation = New Point(CInt(Length.Width), 0)
        suEntry1.Width = CInt(Length.Width + Entry_Width.Width)
        suEntry1.Visible = True
        suEntry1.TextBoxText = strTextBoxText
        suEntry1.SearchImage = SearchImages.None
        suEntry1.TabIndex = 0
        panMain.Controls.Add(suEntry1)

    End Sub

    Public Property CheckBoxShow() As Boolean
        Get
            Return bolCheckBoxShow
        End Get
        Set(ByVal Value As Boolean)
            bolCheckBoxShow = Value
        End Set
    End Property

    ''' <summary>
    ''' Before CheckBoxSetup runs, the getter returns False whatever was set; the setter only gives
    ''' the initial state applied when the box is created.
    ''' </summary>
    Public Property CheckBoxChecked() As Boolean
        Get


            If suCheckBox1 Is Nothing Then
                Return False
            Else
                Return suCheckBox1.Checked
            End If


        End Get
        Set(ByVal Value As Boolean)
            bolCheckBoxChecked = Value
        End Set
    End Property

    Public Property CheckBoxText() As String
        Get
            Return strCheckBoxText
        End Get
        Set(ByVal Value As String)
            strCheckBoxText = Value
        End Set
    End Property

    Private Sub CheckBoxSetup()
        suCheckBox1 = New SuCheckBox
        suCheckBox1.Text = CheckBoxText
        Dim Box_Height As Integer
        Box_Height = lblMessage.Top + lblMessage.Height + 90
        If Box_Height < picQuestion.Top + picQuestion.Height + 90 Then
            Box_Height = picQuestion.Top + picQuestion.Height + 90
        End If
        ' Placed provisionally at the panel's current bottom; SetButtons moves it again after the
        ' panel has grown for the entry.
        suCheckBox1.Location = New Point(16, panMain.Height)
        suCheckBox1.Name = "suCheckBox1"
        ' The width is the caption measured with "WWW" appended, leaving room for the check glyph
        ' and padding.
        suCheckBox1.Size = New Size(CInt(EVDEREL.EVDERELMisc.MeasureString(CheckBoxText & "WWW", suCheckBox1.Font).Width), 20)
        suCheckBox1.Checked = bolCheckBoxChecked
        suCheckBox1.Visible = True
        panMain.Controls.Add(suCheckBox1)

    End Sub

    ''' <summary>
    ''' CancelButtonText and AcceptButtonText are matched against the button labels in SetButtons; a
    ''' label equal to neither becomes an ordinary button.
    ''' </summary>
    Public Property CancelButtonText As String = ""

    Public Property AcceptButtonText As String = ""

    Private Sub ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        strSelection = CType(sender, Button).Text
        bolFormIsClosing = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sizes the form in stages, first to the message, then to the entry and check box, then to the
    ''' button row, and adds the buttons last. If anything throws, for example when FormButtons was
    ''' never set, the error is logged and the dialog closes with OptionSelected still empty.
    ''' </summary>
    Private Sub SetButtons()
        Try
            Me.Width = lblMessage.Left + lblMessage.Width + 20
            'Height is set simply by adding buttons
            Dim Entry_Next_Tab As Integer = 0 'if there are no entry boxes
            If bolEntryShow Then
                If panMain.Width < suEntry1.Left + suEntry1.Width + 20 Then
                    ' Widening and heightening the form also enlarges panMain here, which is why
                    ' panMain's size is compared again after each step.
                    Me.Width = Me.Width + ((suEntry1.Left + suEntry1.Width + 20) - panMain.Width)
                End If
                If panMain.Height < suEntry1.Top + suEntry1.Height + 20 Then
                    Me.Height = Me.Height + ((suEntry1.Top + suEntry1.Height + 20) - panMain.Height)
                End If
                Entry_Next_Tab = 1
            Else
                If panMain.Height < lblMessage.Top + lblMessage.Height + 20 Then
                    Me.Height = Me.Height + ((lblMessage.Top + lblMessage.Height + 20) - panMain.Height)
                End If
            End If
            If bolCheckBoxShow Then
                ' Moved below the message or entry, to the panel's bottom as grown above.
                suCheckBox1.Top = panMain.Height
                Me.Height = Me.Height + suCheckBox1.Height
                suCheckBox1.TabIndex = Entry_Next_Tab
            End If
            ' With Bottom left out of the anchor, the height added below for the buttons no longer
            ' changes panMain.Height, which the button row is placed against.
            panMain.Anchor = CType((AnchorStyles.Top Or AnchorStyles.Left) _
                        Or AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
            Dim intButton As Integer = 0
            ' Buttons are right-aligned, with 100 pixels allowed per button: a 400-pixel form with
            ' 3 buttons starts them at 400 - 300 - 10 = 90.
            Dim intButtonLeft As Integer = Width - (strButtons.Length * 100) - 10
            ' When the buttons would start left of 20, the form is widened to fit them all: a
            ' 200-pixel form with 3 buttons becomes 330 wide, and the first button starts at 20.
            If intButtonLeft < 20 Then
                Me.Width = strButtons.Length * 100 + 30
                intButtonLeft = 20
            End If
            For Each strButtonLabel As String In strButtons
                intButton += 1
                Dim btnButtons As Button
                btnButtons = New Button
                btnButtons.Location = New Point(intButtonLeft, panMain.Height + 10)
                btnButtons.Name = "Button" & intButton.ToString
                btnButtons.Size = New Size(90, 24)
                btnButtons.TabIndex = intButton
                btnButtons.UseVisualStyleBackColor = True
                btnButtons.AutoSize = True
                btnButtons.Text = strButtonLabel
                btnButtons.TabIndex = Entry_Next_Tab
                Me.Controls.Add(btnButtons)
                AddHandler btnButtons.Click, AddressOf ButtonClick
                ' AutoSize can grow a button past 90 pixels for a long label, and the form is
                ' widened by the excess so the row still fits.
                If btnButtons.Width > 90 Then
                    Me.Width = Me.Width + (btnButtons.Width - 90)
                End If
                intButtonLeft += btnButtons.Width + 10
                Entry_Next_Tab += 1
                ' Under Option Compare Text this match ignores case, and a label equal to both
                ' texts becomes only the cancel button.
                If strButtonLabel = CancelButtonText Then
                    Me.CancelButton = btnButtons
                ElseIf strButtonLabel = AcceptButtonText Then
                    Me.AcceptButton = btnButtons
                End If
                If intButton = 1 Then
                    ' Checked for the first button only, since every button shares the same top;
                    ' the client area is made tall enough to show the row plus half a button's
                    ' height of margin.
                    If Me.ClientSize.Height < btnButtons.Top + btnButtons.Height * 1.5 Then
                        Me.Height = Me.Height + CInt(btnButtons.Top + btnButtons.Height * 1.5 - Me.ClientSize.Height)
                    End If
                End If
            Next

        Catch except As Exception
            LogSystemException(except, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            ' The flag is set first so FormClosing does not cancel this forced close.
            bolFormIsClosing = True
            Me.Close()
        End Try
    End Sub

    Public ReadOnly Property OptionSelected() As String
        Get
            Return strSelection
        End Get
    End Property

    Public WriteOnly Property FormButtons() As String()
        Set(ByVal Value As String())
            strButtons = Value
        End Set
    End Property

    Public WriteOnly Property FormText() As String

        Set(ByVal Value As String)
            strFormText = Value
        End Set

    End Property

    Public WriteOnly Property FormMessage() As String

        Set(ByVal Value As String)
            strFormMessage = Value
        End Set

    End Property

End Class
