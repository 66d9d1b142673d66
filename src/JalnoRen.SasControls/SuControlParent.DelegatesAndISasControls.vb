' Holds the shared plumbing of SuControlParent, a user control implementing ISasControls and
' ICloneable, which other parts of the class build on. It declares the handler signatures for its
' search and text-box events. It validates and reformats time entries, and links the control to
' its host ISasForms form, caching that form in iSasForm and reaching it through ParentForm and
' SasForm. It also works out label and help text, clones itself into a matching Su entry type, and
' accepts dropped files or text into cEntryBox once DropFormat is set.
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolTip
Imports Infragistics.Win
Imports JalnoRen.Interfaces
Imports NortaNix.SU

Partial Public Class SuControlParent
    Inherits System.Windows.Forms.UserControl
    Implements ISasControls
    Implements ICloneable

#Region "Delegates"
    ''' <summary>
    ''' Search handlers take DataEventArgs, except the click and refresh handlers, which take plain
    ''' EventArgs, and the saved handler, which takes SettingsEventArgs.
    ''' </summary>
    Public Delegate Sub SearchAddEventHandler(ByVal sender As Object, ByVal e As DataEventArgs)

    Public Delegate Sub SearchCanceledEventHandler(ByVal sender As Object, ByVal e As DataEventArgs)

    Public Delegate Sub SearchClickEventHandler(ByVal Sender As Object, ByVal e As System.EventArgs)

    Public Delegate Sub SearchDataViewRefreshEventHandler(ByVal Sender As Object, ByVal e As System.EventArgs)

    Public Delegate Sub SearchEditEventHandler(ByVal sender As Object, ByVal e As DataEventArgs)

    Public Delegate Sub SearchSavedEventHandler(ByVal Sender As Object, ByVal e As SettingsEventArgs)

    Public Delegate Sub SearchSelectedEventHandler(ByVal sender As Object, ByVal e As DataEventArgs)

    ''' <summary>
    ''' The text-box handler signatures repeat the argument types of the WinForms and UltraWinGrid
    ''' events they mirror, so the arguments can be passed on as they are.
    ''' </summary>
    Public Delegate Sub TextBoxAfterRowFilterChangedEventHandler(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterRowFilterChangedEventArgs)

    Public Delegate Sub TextBoxAfterSortChangeEventHandler(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BandEventArgs)

    Public Delegate Sub TextBoxGotFocusEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Delegate Sub TextBoxIsModifiedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Delegate Sub TextBoxKeyDownEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    Public Delegate Sub TextBoxKeyPressEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

    Public Delegate Sub TextBoxKeyUpEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    Public Delegate Sub TextBoxLeaveEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Delegate Sub TextBoxLostFocusEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Delegate Sub TextBoxModifiedChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Delegate Sub TextBoxMouseDownEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    Public Delegate Sub TextBoxMouseEnterEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Delegate Sub TextBoxMouseHoverEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Delegate Sub TextBoxMouseLeaveEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Delegate Sub LabelClickEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Delegate Sub TextBoxMouseMoveEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    Public Delegate Sub TextBoxMouseUpEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    Public Delegate Sub TextBoxMouseWheelEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    Public Delegate Sub TextBoxTextChangedEventHandler(ByVal Sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Validation results travel as DataValidationArgs rather than the plain EventArgs of the
    ''' WinForms Validated event.
    ''' </summary>
    Public Delegate Sub TextBoxValidatedEventHandler(ByVal sender As Object, ByVal e As DataValidationArgs)


#End Region

#Region "Properties and private declarations"

#Region "CustomControls"
#End Region


#End Region

#Region "Validation"


    ''' <summary>
    ''' Returns True when TextValue is empty and not Required, or when
    ''' EVDEREL.EVDERELDates.TimeFormat accepts it; on success the formatted time is written back
    ''' into TimeEntryControl.
    ''' </summary>
    Protected Function ValidateTime(ByVal TimeEntryControl As System.Windows.Forms.Control, _
                                    ByVal TextValue As String, _
                                    ByVal Redisplay As Boolean, _
                                    ByVal Required As Boolean, _
                                    ByVal AMFrom As String, _
                                    ByVal AMTo As String) As Boolean
        Dim bolSuccess As Boolean = True
        ' Clears the message first so that a failure in this call is not reported with text from
        ' an earlier validation.
        ValidationMessageError = ""
        ' And does not short-circuit, so both tests run; with Redisplay set, an empty entry is
        ' still pushed back to the control.
        If Redisplay And TextValue = "" Then
            TimeEntryControl.Text = TextValue
        End If
        If TextValue.Length = 0 Then
            ' An empty entry passes only when the field is optional, and TimeFormat is not called
            ' for it.
            bolSuccess = Not Required
        Else
            Try
                ' When ValidationInformation is another SuControlParent holding a valid time, its
                ' TextBoxText is passed as an extra argument to TimeFormat; in every other case
                ' the shorter overload is used.
                If TypeOf ValidationInformation Is SuControlParent Then
                    If CType(ValidationInformation, SuControlParent).EditType = EditTypes.TimeType AndAlso CType(ValidationInformation, SuControlParent).IsValid Then
                        TextValue = EVDEREL.EVDERELDates.TimeFormat(TextValue, _
                                                                        DecimalTime, _
                                                                        CType(ValidationInformation, SuControlParent).TextBoxText, _
                                                                        AMFrom, _
                                                                        AMTo, TimeCardTimeDisplay.ToString)
                    Else
                        TextValue = EVDEREL.EVDERELDates.TimeFormat(TextValue, _
                                                                        DecimalTime, _
                                                                        AMFrom, _
                                                                        AMTo, TimeCardTimeDisplay.ToString)
                    End If
                Else
                    TextValue = EVDEREL.EVDERELDates.TimeFormat(TextValue, _
                                                    DecimalTime, _
                                                    AMFrom, _
                                                    AMTo, TimeCardTimeDisplay.ToString)
                End If
                ' The control is updated only after formatting succeeds, so a rejected entry
                ' leaves the typed text in place.
                TimeEntryControl.Text = TextValue
            Catch except As Exception
                ' Any exception from TimeFormat, for example on text it cannot parse, counts as an
                ' invalid entry rather than escaping to the caller.
                bolSuccess = False
            End Try
        End If
        If Not bolSuccess Then
            ' A message already set during this call is kept; otherwise the generic text is used.
            If ValidationMessageError = "" Then
                ValidationMessageError = "Invalid entry."
            End If
            ' ValidCode changes only on failure; a successful call leaves whatever code it already
            ' held.
            ValidCode = ValidationCodes.InvalidFormat
        End If
        Return bolSuccess
    End Function
#End Region

#Region "Form and Parent Form Properties"

    ''' <summary>
    ''' Shadows UserControl.ParentForm so a control not yet hosted on a form can still report the
    ''' ISasForms form it was handed through SasForm.
    ''' </summary>
    Public Shadows ReadOnly Property ParentForm() As System.Windows.Forms.Form
        Get
            If MyBase.ParentForm Is Nothing Then
                ' Reads the iSasForm field directly, not the SasForm property, because SasForm's
                ' getter calls ParentForm and the two would recurse.
                If TypeOf iSasForm Is ISasForms Then
                    Return CType(iSasForm, Form)
                Else
                    Return Nothing
                End If
            Else
                Return MyBase.ParentForm
            End If
        End Get
    End Property


    Public Property SasForm() As JalnoRen.Interfaces.ISasForms Implements JalnoRen.Interfaces.ISasControls.SasForm

        Get
            ' Lazily caches the hosting form the first time it is found to implement ISasForms; a
            ' value assigned through the setter takes precedence.
            If (iSasForm Is Nothing) AndAlso (TypeOf ParentForm Is ISasForms) Then
                iSasForm = CType(ParentForm, ISasForms)
            End If
            Return iSasForm
        End Get
        Set(ByVal Value As JalnoRen.Interfaces.ISasForms)
            iSasForm = Value
        End Set

    End Property

    Protected Function ParentFormIsClosing() As Boolean
        ' AndAlso keeps FormIsClosing from being read when no form is attached, in which case the
        ' answer is False.
        Return ((SasForm IsNot Nothing) AndAlso SasForm.FormIsClosing)
    End Function

    ''' <summary>
    ''' Both overloads do nothing when no ISasForms form is attached.
    ''' </summary>
    Protected Sub ParentFormBusy(ByVal Busy As Boolean, ByVal StatusMessage As String)
        If SasForm IsNot Nothing Then
            SasForm.FormBusy(Busy, StatusMessage)
        End If
    End Sub

    Protected Sub ParentFormBusy(ByVal Busy As Boolean)
        If SasForm IsNot Nothing Then
            SasForm.FormBusy(Busy)
        End If
    End Sub

    ''' <summary>
    ''' With no form attached the function ends without a Return, so VB yields the Boolean default,
    ''' False.
    ''' </summary>
    Protected Function ParentFormIsBusy() As Boolean
        If SasForm IsNot Nothing Then
            Return SasForm.FormIsBusy
        End If
    End Function

#End Region

#Region "Property ControlName as string"
    Public ReadOnly Property ControlName() As String Implements JalnoRen.Interfaces.ISasControls.ControlName
        Get
            Return Name
        End Get
    End Property
#End Region

#Region "Property Hidden as boolean"
    Public Property Hidden() As Boolean Implements JalnoRen.Interfaces.ISasControls.Hidden
        Get
            Return bolHidden
        End Get
        Set(ByVal value As Boolean)
            bolHidden = value
        End Set

    End Property
#End Region

#Region "ISasControls Properties"

    ''' <summary>
    ''' Implements ISasControls.LabelText under a separate name, hidden from the designer, so a
    ''' label can be derived without changing the LabelText property itself.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
  <System.ComponentModel.Description("Me.LabelText")> _
  <System.ComponentModel.Category("ISasControls")> _
  ReadOnly Property LabelText_IsasControls() As String Implements ISasControls.LabelText
        Get
            ' Falls back to EVDERELStrings.FriendlyName of the DataFieldName only when no label
            ' text was set and a field other than Fields.NULL is bound; otherwise LabelText is
            ' returned even if empty.
            If LabelText = "" And Not DataFieldName = Fields.NULL Then
                Return EVDEREL.EVDERELStrings.FriendlyName(DataFieldName.ToString)
            Else
                Return LabelText
            End If
        End Get
    End Property

#End Region

#Region "Procedure ControlFocus"
    ''' <summary>
    ''' Gives this control focus on behalf of the host form and clears the form's busy state first;
    ''' any exception is swallowed, so a failed focus attempt is silent.
    ''' </summary>
    Public Sub ControlFocus() Implements ISasControls.ControlFocus
        Try
            If SasForm IsNot Nothing Then
                ' If the form already regards this control as active and it holds text, nothing is
                ' done, which leaves the busy state and the caret untouched.
                If SasForm.ActiveChildControl Is Me Then
                    If Text <> "" Then
                        Exit Sub
                    End If
                End If
                SasForm.FormBusy(False)
            End If
            Me.Focus()
            ' For a combo entry box, EntryBoxGotFocus is run by hand when the box is not focused
            ' or is empty, so its got-focus handling still happens when Focus alone would skip it.
            If TypeOf cEntryBox Is Infragistics.Win.UltraWinGrid.UltraCombo Then
                If Not cEntryBox.Focused OrElse TextBoxText = "" Then
                    EntryBoxGotFocus(cEntryBox, New System.EventArgs)
                End If
            End If
        Catch

        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Walks up the parent chain until it finds a focused ancestor and sends it a Tab keystroke,
    ''' moving focus to that ancestor's next tab stop. It stops quietly at a control with no parent,
    ''' and the recursion is as deep as the nesting.
    ''' </summary>
    Private Sub ParentControlSendTab(ByVal ctl As System.Windows.Forms.Control)
        Try
            If ctl.Parent Is Nothing Then
                Exit Sub
            End If
            If ctl.Parent.Focused Then
                SendKeys.Send(ChrW(Keys.Tab).ToString)
            Else
                ParentControlSendTab(ctl.Parent)
            End If
        Catch

        End Try
    End Sub

#Region "Defaults"

#Region "Landscape versus portrait form Default Backcolor"

    ''' <summary>
    ''' A null colour leaves BackColor as it is; otherwise the Integer is read as packed ARGB, so
    ''' &amp;HFF0000FF gives opaque blue.
    ''' </summary>
    Public Sub SetBackColor(ByVal BackColor As Integer?) Implements ISasControls.SetBackColor
        If BackColor IsNot Nothing Then
            Me.BackColor = Color.FromArgb(BackColor.Value)
        End If
    End Sub

#End Region
#End Region

#Region "Help Topic"
    ''' <summary>
    ''' An OverrideHelpTopic, when set, is returned unchanged; otherwise the topic is built from the
    ''' calling form, the prefix and the trimmed label plus "_Field", so a label of " Vendor " gives
    ''' "Vendor_Field".
    ''' </summary>
    Public Overridable Function GetHelpTopic(ByVal CallingFormText As String, ByVal HelpPrefix As String) As String Implements JalnoRen.Interfaces.ISasControls.GetHelpTopic
        If strHelpTopic = "" Then
            'The default return equivalent to current behavior:
            Return ContextSensitiveHelpTopic(CallingFormText, HelpPrefix, LabelText.Trim & "_Field")
        Else
            Return strHelpTopic
        End If
    End Function

    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue("")> _
    <System.ComponentModel.Category("Help")> _
    <System.ComponentModel.Description("Override help topic if not defaulting to Screen Name plus Label.")> _
    Public Property OverrideHelpTopic() As String
        Get
            Return strHelpTopic
        End Get
        Set(ByVal Value As String)
            strHelpTopic = Value
        End Set
    End Property

#End Region

#Region "Supports ICloneable.Clone"
    ''' <summary>
    ''' Builds a new control whose concrete type follows the kind of cEntryBox: SuComboEntry for an
    ''' UltraCombo, SuDateEntry for an UltraDateTimeEditor, and SUEntry otherwise.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim sueControl As SuControlParent
        If TypeOf cEntryBox Is Infragistics.Win.UltraWinGrid.UltraCombo Then
            sueControl = New SuComboEntry
        ElseIf TypeOf cEntryBox Is Infragistics.Win.UltraWinEditors.UltraDateTimeEditor Then
            sueControl = New SuDateEntry
        Else
            sueControl = New SUEntry
        End If
        ' Copies configuration, layout and data-binding settings only; the entered text is not
        ' among them, so the clone starts without the source's value.
        With sueControl
            .AcceptsReturn = AcceptsReturn
            .AssumeDecimal = AssumeDecimal
            .DataFieldName = DataFieldName
            .DataGroup = DataGroup
            .Editable = Editable
            .IDColumn = IDColumn
            .LabelText = LabelText
            .OverrideHelpTopic = OverrideHelpTopic
            .OverrideSearchTitle = OverrideSearchTitle
            .OwnerName = OwnerName
            ' SasForm is set on the clone explicitly because its getter would otherwise find it
            ' through ParentForm, and a new, unparented control has none.
            .SasForm = SasForm
            .SearchAddButton = SearchAddButton
            .SearchEditButton = SearchEditButton
            .SearchPerform = SearchPerform
            .SearchImage = SearchImage
            .SearchDataView = SearchDataView
            .SuDataControl = SuDataControl
            .Tag = Tag
            .TextFieldName = TextFieldName
            .ToolTipManager = ToolTipManager
            .ValidationMask = ValidationMask
            .Size = Size
            .LabelPosition = LabelPosition
            .LabelLocation = LabelLocation
            .TextBoxLocation = TextBoxLocation
            .MaxLength = MaxLength
            .BusLayer = BusLayer
        End With
        Return sueControl
    End Function
#End Region

    <System.ComponentModel.DefaultValue(GetType(String), "")> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Category("Data")> _
    <System.ComponentModel.Description("Format if drop is allowed on this control.")> _
    Public Property DropFormat() As String
        Get
            Return _DropFormat
        End Get
        Set(ByVal value As String)
            _DropFormat = value
            ' Any non-empty value turns dropping on, but only "FileDrop" and "StringFormat" are
            ' accepted by the drag handlers; any other value lets the box take drops while
            ' refusing every one.
            cEntryBox.AllowDrop = Not (value = "")
        End Set
    End Property

    Private Sub cEntryBox_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles cEntryBox.DragEnter
        Try
            ' Offers Copy only when the data carries the format DropFormat names; every other
            ' case, including an unknown DropFormat, ends with the None effect.
            Select Case DropFormat
                Case "FileDrop"
                    If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                        e.Effect = DragDropEffects.Copy
                        Exit Sub
                    End If
                Case "StringFormat"
                    If e.Data.GetDataPresent(DataFormats.StringFormat) Then
                        e.Effect = DragDropEffects.Copy
                        Exit Sub
                    End If
            End Select
            ' Also reached when the case matched but the data lacks that format, because Exit Sub
            ' is skipped.
            e.Effect = DragDropEffects.None
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cEntryBox_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles cEntryBox.DragDrop
        Try
            ' The dropped value replaces the box text and is validated at once, just as typed
            ' input would be.
            Select Case DropFormat
                Case "FileDrop"
                    If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                        Dim filenames As String() = CType(e.Data.GetData(DataFormats.FileDrop), System.String())
                        ' Only the first of several dropped files is used; an empty list leaves
                        ' the text and validation state unchanged.
                        If filenames.Length > 0 Then
                            cEntryBox.Text = filenames(0)
                            ValidateControl()
                        End If
                        Exit Sub
                    End If
                Case "StringFormat"
                    If e.Data.GetDataPresent(DataFormats.StringFormat) Then
                        cEntryBox.Text = e.Data.GetData(DataFormats.StringFormat).ToString
                        ValidateControl()
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub

End Class
