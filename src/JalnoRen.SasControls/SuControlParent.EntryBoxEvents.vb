' Routes events from the two inner editors, cEntryBox and cEntryBox2, out through
' SuControlParent's own events, with Me as the sender, and skips most of them in design mode or
' while the parent form is closing. Key presses are checked against a character set chosen by
' EditType; in numeric fields + and - either step the value or open the calculator, and in date
' fields PageUp/PageDown step by months. On focus, an empty field can be refilled with
' PreviousText, and BeforeEdit is recorded so later checks can tell what the user changed. Text
' changes mark the shared dcSuDataControl dirty, and Validating runs ValidateFormat and then
' branches on ValidCode. The last members compute parent offsets, stretch the control to its
' parent, and pass label settings through to lblEntry.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports NortaNix
Imports JalnoRen.SasControls.SharedFunctions
Imports JalnoRen.EvderelControls

Partial Public Class SuControlParent
    Inherits UserControl

    ''' <summary>
    ''' The mouse handlers forward events from either editor with Me as the sender, so subscribers
    ''' see the composite control and not the inner editor.
    ''' </summary>
    Private Sub cEntryBox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cEntryBox.MouseMove, cEntryBox2.MouseMove
        If Me.DesignMode Or ParentFormIsClosing() Then Exit Sub
        RaiseEvent TextBoxMouseMove(Me, e)
    End Sub
    Private Sub cEntryBox_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cEntryBox.MouseUp, cEntryBox2.MouseUp
        If Me.DesignMode Or ParentFormIsClosing() Then Exit Sub
        RaiseEvent TextBoxMouseUp(Me, e)
    End Sub
    Private Sub cEntryBox_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cEntryBox.MouseWheel, cEntryBox2.MouseWheel
        If Me.DesignMode Or ParentFormIsClosing() Then Exit Sub
        RaiseEvent TextBoxMouseWheel(Me, e)
    End Sub
    Private Sub cEntryBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cEntryBox.TextChanged, cEntryBox2.TextChanged
        ' Date-time editors never take this path. While SuDataControl reports InDataEditEvents,
        ' nothing below runs, so neither the dirty flag nor the validation state changes.
        If Me.DesignMode Or TypeOf sender Is UltraWinEditors.UltraDateTimeEditor Then Exit Sub
        If Not (Me.SuDataControl Is Nothing) AndAlso Me.SuDataControl.InDataEditEvents Then Exit Sub
        TextChangedProcess(e)
    End Sub
    ''' <summary>
    ''' Steps run in a fixed order: the open-dropdown shortcut, then the re-entrancy guard, then the
    ''' empty check, then the first-change bookkeeping, then the +/- increment, and last the outward
    ''' TextBoxTextChanged event.
    ''' </summary>
    Friend Sub TextChangedProcess(ByVal e As System.EventArgs)
        Dim bolGuardSet As Boolean = False
        Try
            If TypeOf Me.cEntryBox Is UltraWinGrid.UltraCombo Then
                ' While a combo's list is open, the change is passed straight out. It does not
                ' mark data changed and does not try an increment.
                If CType(Me.cEntryBox, UltraCombo).IsDroppedDown Then
                    RaiseTextBoxTextChanged(e)
                    Exit Sub
                End If
            End If
            ' Re-entrancy guard, because setting TextBoxText below (IncrementValue) raises
            ' TextChanged again. Only the call that set the flag clears it in Finally.
            If bolTextChangedRunning Then Exit Sub
            bolTextChangedRunning = True
            ' Finally also runs on Exit Sub, so the early exit just below still releases the
            ' guard.
            bolGuardSet = True
            ' fixes a win98 bug with textchanged event
            If BeforeEdit = "" And TextBoxText = "" Then Exit Sub
            ' ValidationChange runs only when ValidCode is not already Changed, so later
            ' keystrokes in the same edit skip this block. DataIsChanged is set unless this is a
            ' search-bar control or IgnoreDataChanged is on.
            If ValidCode <> ValidationCodes.Changed Then
                ValidationChange("", "", CType(1, ValidationCodes), True)
                If Not (dcSuDataControl Is Nothing) Then
                    If Not SearchBarControl Then
                        If Not IgnoreDataChanged Then
                            dcSuDataControl.DataIsChanged = True
                        End If
                    End If
                End If
            End If
            ' increments if either +/- key used
            If TextBoxModified = True Then
                If Incrementable = True Then
                    ' bolModifiedAlready is reset to False on each focus. IncrementValue is called
                    ' only when the text starts with + or -, for example "+3". Its own write to
                    ' TextBoxText re-enters this method and is stopped by the guard.
                    If bolModifiedAlready = False Then
                        Dim Temp As String = TextBoxText
                        If Temp.Length > 0 Then
                            ' InStr returns a 1-based position, or 0 when the first character is
                            ' not in "+-".
                            If InStr("+-", Temp.Substring(0, 1)) > 0 Then
                                IncrementValue()
                            End If
                        End If
                    End If
                End If
            End If
            RaiseTextBoxTextChanged(e)

        Catch ex As Exception
            LogSystemException(Me, ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            If bolGuardSet Then bolTextChangedRunning = False
        End Try
    End Sub
    ''' <summary>
    ''' Protected so derived controls can raise TextBoxTextChanged without going through
    ''' TextChangedProcess.
    ''' </summary>
    Protected Sub RaiseTextBoxTextChanged(ByVal e As System.EventArgs)
        RaiseEvent TextBoxTextChanged(Me, e)
    End Sub
    Private Sub cEntryBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cEntryBox.GotFocus
        ' UltraCombo editors skip the focus routine in this handler.
        If Not TypeOf Me.cEntryBox Is UltraWinGrid.UltraCombo Then EntryBoxGotFocus(sender, e)
    End Sub
    ''' <summary>
    ''' Writes PreviousText into the box. For DateTimeType it is reformatted as MM/dd/yyyy, which
    ''' drops the time of day; cEntryBox2_GotFocus repeats that part into the second box. If CDate
    ''' fails, the box is left as it was, but the flags below are still set.
    ''' </summary>
    Protected Sub EntryBoxRepeatSet()
        If Me.EditType = EditTypes.DateTimeType Then
            Try
                Dim Tempstring As String = String.Format("{0:MM/dd/yyyy}", CDate(PreviousText))
                TextBoxText = Tempstring
            Catch ex As Exception
            End Try
        Else
            TextBoxText = PreviousText
        End If
        ' Marking the box modified makes cEntryBox_Validating check the repeated value even though
        ' the user typed nothing.
        TextBoxModified = True
        If Not (dcSuDataControl Is Nothing) Then
            If Not SearchBarControl Then
                If Not IgnoreDataChanged Then
                    dcSuDataControl.DataIsChanged = True
                End If
            End If
        End If
    End Sub
    Protected Sub EntryBoxGotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.DesignMode Or ParentFormIsClosing() Then Exit Sub
        Try
            ' The search-bar branch only selects the text; it skips repeat, current-control and
            ' BeforeEdit handling.
            If SearchBarControl = True Then  ' selects everything when used in search screen
                ' allows oneclick replacement of selected text
                EntryBoxSelectAll(cEntryBox)
            Else
                ' Setting Reverted back to Changed means the next text change skips the
                ' ValidationChange block in TextChangedProcess, and Validating falls into its Case
                ' Else and calls ValidateControl.
                If ValidCode = ValidationCodes.Reverted Then ValidCode = ValidationCodes.Changed
                RepeatSet()
                If Not (dcSuDataControl Is Nothing) Then dcSuDataControl.CurrentControlSet(Me)
                bolModifiedAlready = False
                ' The repeat happens only into an empty box and only when PreviousText is
                ' non-empty.
                If Repeat = True And TextBoxText = "" Then
                    If PreviousText <> "" Then     ' previous text repeated
                        EntryBoxRepeatSet()
                    End If
                End If
                ' allows one click replacement of selected text
                EntryBoxSelectAll(cEntryBox)
                ' BeforeEdit is taken after any repeat, so a repeated value becomes the baseline.
                ' Date-time editors keep the BeforeEdit they had before.
                If Not TypeOf Me.cEntryBox Is UltraWinEditors.UltraDateTimeEditor Then
                    BeforeEdit = TextBoxText
                End If
            End If
            RaiseEvent TextBoxGotFocus(Me, e)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub cEntryBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cEntryBox.KeyDown, cEntryBox2.KeyDown
        If Me.DesignMode Or ParentFormIsClosing() Then Exit Sub
        Select Case EditType
            ' PageUp passes -decIncrement, so it moves back; PageDown moves forward. Keys.Add and
            ' Keys.Subtract are the numeric-keypad keys; they step by days except for FiscalType.
            ' SuppressKeyPress keeps the keystroke from reaching KeyPress, so it is never run
            ' through the character check there. TextBoxKeyDown is still raised afterwards.
            Case EditTypes.DateTimeType, EditTypes.DateType, EditTypes.FiscalType
                ' increments a date with pageup or pagedown keys
                If Information.IsDate(TextBoxText) Then
                    Select Case e.KeyCode
                        Case Keys.PageUp
                            IncrementMonth(TextBoxText, -decIncrement)
                            e.SuppressKeyPress = True
                        Case Keys.PageDown
                            IncrementMonth(TextBoxText, decIncrement)
                            e.SuppressKeyPress = True
                        Case Keys.Subtract
                            If EditType <> EditTypes.FiscalType Then
                                IncrementDay(TextBoxText, -decIncrement)
                                e.SuppressKeyPress = True
                            End If
                        Case Keys.Add
                            If EditType <> EditTypes.FiscalType Then
                                IncrementDay(TextBoxText, decIncrement)
                                e.SuppressKeyPress = True
                            End If
                    End Select
                End If
                ' end of date type test
            Case Else
                ' dummy case to keep everythign else out
        End Select  ' end select edittype case
        RaiseEvent TextBoxKeyDown(Me, e)
    End Sub
    Private Sub cEntryBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cEntryBox.KeyPress
        If Me.DesignMode Or ParentFormIsClosing() Then Exit Sub
        ' Date-time editors leave here before the final RaiseEvent, so no TextBoxKeyPress is
        ' raised for them. The increment and calculator paths below also exit before that event.
        If TypeOf Me.cEntryBox Is UltraWinEditors.UltraDateTimeEditor Then
            Exit Sub
        Else
            Dim KeyEntered As String
            Dim ValidKey As Boolean
            ' handles a variety of validation including safety masking
            ' supresses some invalid characters
            Try
                ' number increment
                If e.KeyChar.ToString = "+" And Incrementable = True And EditType = EditTypes.NumericType Then
                    TextBoxText = IncrementString(TextBoxText, decIncrement)
                    e.Handled = True
                    Exit Sub
                End If
                If e.KeyChar.ToString = "-" And Incrementable = True And AllowNegatives = False And EditType = EditTypes.NumericType Then
                    TextBoxText = IncrementString(TextBoxText, -decIncrement)
                    e.Handled = True
                    Exit Sub
                End If
                ' trap minus sign to show calculator here
                If e.KeyChar.ToString = "-" And EditType = EditTypes.NumericType And AllowDecimals = True Then
                    If TextBoxText <> "" Then
                        If TypeOf cEntryBox Is TextBox Then
                            If CType(cEntryBox, TextBox).SelectionStart > 0 Or CType(cEntryBox, TextBox).SelectionLength > 0 Then
                                If CType(cEntryBox, TextBox).SelectedText <> TextBoxText Then
                                    CalculatorShow("-")
                                    e.Handled = True
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                End If
                If e.KeyChar.ToString = "+" And EditType = EditTypes.NumericType And AllowDecimals = True Then
                    CalculatorShow("+")
                    e.Handled = True
                    Exit Sub
                End If
                ValidKey = True
                ' Control characters such as Backspace (codes below 32) skip every mask. Edit
                ' types not listed below keep ValidKey True and accept any key.
                If Asc(e.KeyChar) >= 32 Then  ' allows non mask keys to be used.
                    KeyEntered = e.KeyChar
                    Select Case EditType
                        Case EditTypes.IDType
                            ' removes everything but alphanumeric
                            ValidKey = Char.IsLetterOrDigit(e.KeyChar)
                            If ValidationMask <> "" And ValidKey Then
                                ValidKey = InStr(ValidationMask.ToUpper, KeyEntered.ToUpper) <> 0
                            End If
                        Case EditTypes.AnyType
                            If ValidationMask <> "" Then
                                ValidKey = InStr(ValidationMask.ToUpper, KeyEntered.ToUpper) <> 0
                            End If
                        Case EditTypes.DateTimeType, EditTypes.DateType, EditTypes.FiscalType
                            ValidKey = InStr("0123456789/-", KeyEntered) <> 0
                        Case EditTypes.TimeType
                            ' Time entry accepts digits, ":", ".", space, and the letters A, M and
                            ' P in either case.
                            ValidKey = InStr("0123456789:. AMPamp", KeyEntered) <> 0
                        Case EditTypes.DisplayOnly
                            ValidKey = False
                        Case EditTypes.NumericType
                            ' The allowed set is built from the flags. For example, AllowDecimals
                            ' and AllowComma without AllowNegatives give "0123456789.,".
                            Dim ValidString As String = "0123456789"
                            If AllowDecimals = True Then
                                ValidString = ValidString & "."
                            End If
                            If AllowNegatives = True Then
                                ValidString = ValidString & "-"
                            End If
                            If AllowComma = True Then
                                ValidString = ValidString & ","
                            End If
                            ValidKey = InStr(ValidString, KeyEntered) <> 0
                        Case EditTypes.PhoneType
                            ValidKey = InStr("0123456789-()x ", KeyEntered) <> 0
                        Case EditTypes.EmployerIDType, EditTypes.SocSecType
                            ValidKey = InStr("0123456789-", KeyEntered) <> 0
                    End Select
                    ' Setting Handled drops the character, so it never reaches the editor.
                    If Not ValidKey Then e.Handled = True
                End If
            Catch ex As Exception
                LogSystemException(Me, ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
            End Try
        End If
        RaiseEvent TextBoxKeyPress(Me, e)
    End Sub
    Private Sub cEntryBox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cEntryBox.KeyUp
        ' Forwarded without the design-mode or closing check used by the other forwarders.
        RaiseEvent TextBoxKeyUp(Me, e)
    End Sub
    Private Sub cEntryBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cEntryBox.Leave, cEntryBox2.Leave
        If Me.DesignMode Or ParentFormIsClosing() Then Exit Sub
        RaiseEvent TextBoxLeave(Me, e)
    End Sub
    Private Sub cEntryBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cEntryBox.LostFocus, cEntryBox2.LostFocus
        If Me.DesignMode Or ParentFormIsClosing() Then Exit Sub
        RaiseEvent TextBoxLostFocus(Me, e)
    End Sub
    Private Sub cEntryBox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cEntryBox.Validating
        If Me.DesignMode Or ParentFormIsClosing() Then Exit Sub
        ' Validation is skipped while the data control is in its edit events, while a tab change
        ' is in progress, and for non-editable controls. e.Cancel is never set, so focus is never
        ' held here.
        If Not (Me.SuDataControl Is Nothing) AndAlso Me.SuDataControl.InDataEditEvents Then Exit Sub
        If Not (Me.SasForm Is Nothing) AndAlso Me.SasForm.InSelectedTabChangingEvents Then Exit Sub
        If Not Me.Editable Then Exit Sub
        ' A combo with no SelectedRow counts as blank even if it shows text, for example typed
        ' text that matches no row.
        Dim Blanked As Boolean = (TextBoxText = "")
        If TypeOf Me.cEntryBox Is UltraCombo Then
            If CType(Me.cEntryBox, UltraCombo).SelectedRow Is Nothing Then
                Blanked = True
            End If
        End If
        ' An untouched field still validates when it is blank and is Required, is an IDColumn, or
        ' has a DefaultText. For example, leaving an empty required field runs the checks below.
        If (TextBoxModified = True) Or (Blanked = True And (Required = True Or IDColumn = True Or DefaultText <> "")) Then
            If TextTrim = True Then
                TextBoxText = Trim(TextBoxText)
            End If
            ValidateFormat(TextBoxText, False, AssumeDecimal, cEntryBox)
            ' ValidCode, as left by ValidateFormat, decides the outcome. Validated raises
            ' TextBoxValidated only for real edits. Invalid codes also set DataValid to False on
            ' the data control. FromSearch, Reverted and the table/import codes do nothing here.
            Select Case ValidCode
                Case ValidationCodes.Validated
                    If TextBoxModified = True Then
                        Dim va As New DataValidationArgs(ValidCode, ValidationMessageError, ValidationMessageWarning)
                        RaiseEvent TextBoxValidated(Me, va)
                        TextBoxValidatedEventRaised = True
                    End If
                Case ValidationCodes.FromTable, ValidationCodes.NewData
                Case ValidationCodes.ImportError, ValidationCodes.Imported  ' do nothing here
                Case ValidationCodes.InvalidData, ValidationCodes.InvalidFormat
                    If Not (dcSuDataControl Is Nothing) Then dcSuDataControl.DataValid(Me) = False
                    Dim va As New DataValidationArgs(ValidCode, ValidationMessageError, ValidationMessageWarning)
                    RaiseEvent TextBoxValidated(Me, va)
                    TextBoxValidatedEventRaised = True
                Case ValidationCodes.FromSearch, ValidationCodes.Reverted
                    ' cancels validation process here
                Case Else
                    ' If text appears where BeforeEdit was empty, the box is marked modified
                    ' before ValidateControl runs.
                    If TextBoxText <> "" And BeforeEdit = "" Then
                        TextBoxModified = True
                    End If  ' data default issue fixes here
                    ValidateControl()
            End Select
            ' Clearing the flag means a later Validating with no further edits is skipped, unless
            ' the blank rule above applies.
            TextBoxModified = False
        End If
    End Sub
    Protected Sub EntryBoxModifiedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.DesignMode Or ParentFormIsClosing() Then Exit Sub
        Try
            ' TextBoxModifiedChanged fires on every change. TextBoxIsModified fires only when the
            ' flag is now True, and it passes the inner sender rather than Me.
            RaiseEvent TextBoxModifiedChanged(Me, e)
            ' writes message back to any control the textbox is placed in
            If TextBoxModified Then
                RaiseEvent TextBoxIsModified(sender, System.EventArgs.Empty)
            End If
        Catch ex As Exception
            LogSystemException(Me, ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Forwards the grid's filter-change event with Me as the sender. Any exception a subscriber
    ''' throws is logged, not passed on.
    ''' </summary>
    Protected Sub EntryBoxAfterRowFilterChangedEvent(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterRowFilterChangedEventArgs)
        If Me.DesignMode Or ParentFormIsClosing() Then Exit Sub
        Try
            RaiseEvent TextBoxAfterRowFilterChanged(Me, e)
        Catch ex As Exception
            LogSystemException(Me, ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Forwards the grid's sort-change event the same way, logging any subscriber exception.
    ''' </summary>
    Protected Sub EntryBoxAfterSortChangeEvent(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BandEventArgs)
        If Me.DesignMode Or ParentFormIsClosing() Then Exit Sub
        Try
            RaiseEvent TextBoxAfterSortChange(Me, e)
        Catch ex As Exception
            LogSystemException(Me, ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Does the repeat and BeforeEdit2 work for the second editor. Unlike EntryBoxGotFocus, it has
    ''' no search-bar branch and does not reset a Reverted ValidCode.
    ''' </summary>
    Private Sub cEntryBox2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cEntryBox2.GotFocus
        If Me.DesignMode Or ParentFormIsClosing() Then Exit Sub
        Try
            RepeatSet()
            If Not (dcSuDataControl Is Nothing) Then dcSuDataControl.CurrentControlSet(Me)
            bolModifiedAlready = False
            If Repeat = True And cEntryBox2.Text = "" Then
                If PreviousText <> "" Then  ' previous text repeated
                    If EditType = EditTypes.DateTimeType Then
                        Try
                            ' The time is shown in 12-hour form, e.g. "02:30 PM". A value with
                            ' no time of day is not written.
                            Dim Tempstring As String = String.Format("{0:hh:mm tt}", CDate(PreviousText))
                            If CDate(PreviousText).TimeOfDay <> TimeSpan.Zero Then
                                cEntryBox2.Text = Tempstring
                            End If
                        Catch ex As Exception
                        End Try
                    Else   ' nondate time repeated
                        cEntryBox2.Text = PreviousText
                    End If
                End If
            End If
            EntryBoxSelectAll(cEntryBox2)
            BeforeEdit2 = cEntryBox2.Text
            RaiseEvent TextBoxGotFocus(Me, e)
        Catch ex As Exception
            LogSystemException(Me, ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Differs from cEntryBox_KeyPress in several ways. There is no minus-calculator case. IDType
    ''' allows only ASCII letters and digits and ignores ValidationMask. DateTimeType keeps ValidKey
    ''' True, so it accepts any key. TimeType is not listed, so it accepts any key too.
    ''' </summary>
    Private Sub cEntryBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cEntryBox2.KeyPress
        If Me.DesignMode Or ParentFormIsClosing() Then Exit Sub
        ' handles a variety of validation including safety masking
        ' supresses some invalid characters
        Dim KeyEntered As String
        Dim ValidKey As Boolean
        ' handles a variety of validation including safety masking
        ' supresses some invalid characters
        Try
            ' number increment
            If e.KeyChar.ToString = "+" And Incrementable = True And EditType = EditTypes.NumericType Then
                ' The second editor's text is stepped directly, which does not go through
                ' TextBoxText.
                cEntryBox2.Text = IncrementString(cEntryBox2.Text, decIncrement)
                e.Handled = True
                Exit Sub
            End If
            If e.KeyChar.ToString = "-" And Incrementable = True And AllowNegatives = False And EditType = EditTypes.NumericType Then
                cEntryBox2.Text = IncrementString(cEntryBox2.Text, -decIncrement)
                e.Handled = True
                Exit Sub
            End If
            If e.KeyChar.ToString = "+" And EditType = EditTypes.NumericType And AllowDecimals = True Then
                CalculatorShow("+")
                e.Handled = True
                ' Exit Try falls through to raise TextBoxKeyPress.
                Exit Try
            End If
            ValidKey = True
            If Asc(e.KeyChar) >= 32 Then  ' allows non mask keys to be used.
                KeyEntered = e.KeyChar
                Select Case EditType
                    Case EditTypes.IDType
                        Select Case KeyEntered
                            Case "0" To "9" : ValidKey = True
                            Case "A" To "Z" : ValidKey = True
                            Case "a" To "z" : ValidKey = True
                            Case Else
                                ValidKey = False
                        End Select
                    Case EditTypes.AnyType
                        If ValidationMask <> "" Then
                            ValidKey = InStr(ValidationMask.ToUpper, KeyEntered.ToUpper) <> 0
                        End If
                    Case EditTypes.DateTimeType
                    Case EditTypes.DateType, EditTypes.FiscalType
                        ValidKey = InStr("0123456789/-", KeyEntered) <> 0
                    Case EditTypes.DisplayOnly
                        ValidKey = False
                    Case EditTypes.NumericType
                        Dim ValidString As String = "0123456789"
                        If AllowDecimals = True Then
                            ValidString = ValidString & "."
                        End If
                        If AllowNegatives = True Then
                            ValidString = ValidString & "-"
                        End If
                        If AllowComma = True Then
                            ValidString = ValidString & ","
                        End If
                        ValidKey = InStr(ValidString, KeyEntered) <> 0
                    Case EditTypes.PhoneType
                        ValidKey = InStr("0123456789-()x ", KeyEntered) <> 0
                    Case EditTypes.EmployerIDType, EditTypes.SocSecType
                        ValidKey = InStr("0123456789-", KeyEntered) <> 0
                End Select
                If Not ValidKey Then e.Handled = True
            End If
        Catch ex As Exception
            LogSystemException(Me, ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
        RaiseEvent TextBoxKeyPress(Me, e)
    End Sub

    Private Sub cEntryBox2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cEntryBox2.KeyUp
        ' In this box, PageUp/PageDown step months on key-up rather than key-down, and the key is
        ' not suppressed. Only DateType and FiscalType are handled; DateTimeType is not.
        If Me.DesignMode Or ParentFormIsClosing() Then Exit Sub
        ' here works for esp time with blank and date time date types
        Select Case EditType
            Case EditTypes.DateType, EditTypes.FiscalType
                If Information.IsDate(cEntryBox2.Text) Then
                    If e.KeyCode = Keys.PageUp Then
                        IncrementMonth(cEntryBox2.Text, -decIncrement)
                    ElseIf e.KeyCode = Keys.PageDown Then
                        IncrementMonth(cEntryBox2.Text, decIncrement)
                    End If
                End If
            Case Else
        End Select
        RaiseEvent TextBoxKeyUp(Me, e)
    End Sub
    Private Sub cEntryBox2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cEntryBox2.Validating
        If Me.DesignMode Or ParentFormIsClosing() Then Exit Sub
        ' Unlike cEntryBox_Validating, there is no InDataEditEvents or Editable check, and the
        ' blank rule uses only Required.
        If Not (Me.SasForm Is Nothing) AndAlso Me.SasForm.InSelectedTabChangingEvents Then Exit Sub
        If (TextBoxModified = True) Or (cEntryBox2.Text = "" And Required = True) Then
            If TextTrim = True Then
                cEntryBox2.Text = Trim(cEntryBox2.Text)
            End If
            ValidateFormat(cEntryBox2.Text, False, AssumeDecimal, cEntryBox2)
            ' TextBoxModified is forced True and ValidateControl runs whatever ValidCode is; the
            ' flag is not cleared afterwards.
            TextBoxModified = True
            ValidateControl()
        End If
    End Sub
    ''' <summary>
    ''' Adds up the Left of each ancestor up to, but not including, the Form. For a panel at Left 10
    ''' inside a group box at Left 20 on a form, the result is 10 + 20 = 30. A control with no
    ''' parent returns 0, and an exception is logged and also yields 0.
    ''' </summary>
    Private Function ParentLeft(ByVal obj As Control) As Integer
        Try
            If obj.Parent Is Nothing Then Return 0
            ' if control is sitting inside a tabcontrol
            ' nested controls may not work due to Panel control for example.
            If TypeOf obj.Parent Is Form Then
                ' control is found on the form
                Return 0
            Else
                Return obj.Parent.Left + ParentLeft(obj.Parent)
            End If
        Catch ex As Exception
            LogSystemException(Me, ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Function
    ''' <summary>
    ''' Works like ParentLeft, adding up the Top of each ancestor below the Form.
    ''' </summary>
    Private Function ParentTop(ByVal obj As Control) As Integer
        Try
            If obj.Parent Is Nothing Then Return 0
            If TypeOf obj.Parent Is Form Then
                Return 0
            Else
                Return obj.Parent.Top + ParentTop(obj.Parent)
            End If
        Catch ex As Exception
            LogSystemException(Me, ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Function
    Public Sub FixPosition() Implements ISasControls.FixPosition
        ' Parent must be set. A right-anchored control is stretched to leave a 2-pixel margin: a
        ' parent width of 300 with Left 40 gives Width 258. Nothing changes when the result would
        ' not be positive. Height works the same way for bottom anchoring.
        If (Me.Parent.Width - Me.Left - 2) > 0 And (Me.Anchor And AnchorStyles.Right) = AnchorStyles.Right Then
            Me.Width = Me.Parent.Width - Me.Left - 2
        End If
        If (Me.Parent.Height - Me.Top - 2) > 0 And (Me.Anchor And AnchorStyles.Bottom) = AnchorStyles.Bottom Then
            Me.Height = Me.Parent.Height - Me.Top - 2
        End If
    End Sub
    Private Sub lblEntry_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblEntry.Click
        If Me.DesignMode Or ParentFormIsClosing() Then Exit Sub
        ' Forwards label clicks with Me as the sender.
        RaiseEvent LabelClick(Me, e)
    End Sub

    <System.ComponentModel.DefaultValue(GetType(LabelPositions), "Left"), System.ComponentModel.Category("Label"), System.ComponentModel.Description("The position of the label in relation to the textbox.")>
    Public Overridable Property LabelPosition() As LabelPositions
        Get
            Return bytLabelPosition
        End Get
        Set(ByVal value As LabelPositions)
            ' Storing the new position and then calling ResizeMe relays the label and editor at
            ' once. The label text, border and flat-style properties below write straight to
            ' lblEntry without a relayout.
            bytLabelPosition = value
            ResizeMe()
        End Set
    End Property

    <System.ComponentModel.Category("Label"), System.ComponentModel.DefaultValue(""), System.ComponentModel.Description("The text contained in the label control.")>
    Public Overridable Property LabelText() As String
        Get
            Return lblEntry.Text
        End Get
        Set(ByVal value As String)
            lblEntry.Text = value
        End Set
    End Property

    <System.ComponentModel.Category("Label"), System.ComponentModel.Description("Determines if the label has a visible border."), System.ComponentModel.DefaultValue(GetType(System.Windows.Forms.BorderStyle), "None")>
    Public Overridable Property LabelBorderStyle() As System.Windows.Forms.BorderStyle
        Get
            Return lblEntry.BorderStyle
        End Get
        Set(ByVal value As System.Windows.Forms.BorderStyle)
            lblEntry.BorderStyle = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(GetType(System.Windows.Forms.FlatStyle), "Standard"), System.ComponentModel.Description("Determines the display of the Label when users move the mouse over the Label and Click."), System.ComponentModel.Category("Label")>
    Public Overridable Property LabelFlatStyle() As System.Windows.Forms.FlatStyle
        Get
            Return lblEntry.FlatStyle
        End Get
        Set(ByVal value As System.Windows.Forms.FlatStyle)
            lblEntry.FlatStyle = value
        End Set
    End Property
End Class
