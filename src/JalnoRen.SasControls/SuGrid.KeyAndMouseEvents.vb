' Handles the grid's keyboard, focus, mouse-hover and repeat-bar events, and decides what a
' keystroke does from the Editable setting. In NoEdit mode (and in SelectOnly mode outside the
' stdvalue column) keys feed SearchGridPartial, and Enter raises SearchSelected. In edit modes
' KeyPress filters characters, KeyDown handles Left/Right and date stepping, and KeyUp handles
' Up/Down/Space. Every cell move uses the same order: ExitEditMode, AfterExitEditModeValidation on
' the cell being left, the move, then EnterEditMode. aUIElementHover and bolFocused are shared
' with focus and mouse handlers. Option Compare Text makes string comparisons, InStr and Select
' Case ranges case-insensitive throughout.
Option Compare Text

#Region " Imports "

Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.ComponentModel.Design.Serialization
Imports System.Reflection
Imports System.Drawing.Text
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Windows.Forms.Design

Imports JalnoRen.Interfaces
Imports NortaNix
Imports EVDEREL

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinGrid.ExcelExport

Imports System.Windows.Forms.ComponentModel.Com2Interop

Imports FarPoint.Win

#End Region

#Region " SuGrid Class (Inherited) "

Partial _
Public Class SuGrid
    Inherits Infragistics.Win.UltraWinGrid.UltraGrid
    Implements ICloneable, ISasControls

#Region " Private Events "

#End Region

#Region " Private Variables "

#End Region

#Region " Key Functions "

#Region " KeyPress "

    ''' <summary>
    ''' Stores the raw character in _LastKeyChar before any filtering. In NoEdit mode the character
    ''' only extends the partial search and never reaches validation.
    ''' </summary>
    Private Sub SuGrid_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            Me._LastKeyChar = e.KeyChar
            If Editable = GridEditOptions.NoEdit Then
                SearchGridPartial(e.KeyChar)
                Exit Sub
            End If
            '************************************************************************
            If Me.ActiveCell Is Nothing Then Exit Sub
            ' Cells resolved to a value list (dropdowns) are left to the grid's own editing, so no
            ' character filtering applies to them.
            If Me.ActiveCell.ValueListResolved IsNot Nothing Then Exit Sub
            ' Or evaluates all three tests; any cell, column or band that does not allow editing
            ' ends the handler without touching the key.
            If Me.ActiveCell.Activation <> Activation.AllowEdit _
                    Or Me.ActiveCell.Column.CellActivation <> Activation.AllowEdit _
                    Or Me.ActiveCell.Band.Override.AllowUpdate = DefaultableBoolean.False Then Exit Sub
            ' Control characters such as backspace (code 8) pass through unfiltered so deleting
            ' and editing keys keep working.
            If Asc(e.KeyChar) < 32 Then Exit Sub
            If Editable = GridEditOptions.NoEdit Then
                e.Handled = True
                Exit Sub
            End If
            If ValidateColumnType = True Then
                Dim strKeyChar As String = e.KeyChar
                Dim bolValid As Boolean = True
                ' A non-empty validation mask for the column takes precedence over data-type
                ' rules. For example, with mask "0123456789ABCDEF" a typed 'g' becomes "G", is not
                ' found in the mask, and the key is rejected.
                Select Case ColumnValidateMaskGet(Me.ActiveCell.Column.Key)
                    Case Is > ""
                        If InStr(ColumnValidateMaskGet(Me.ActiveCell.Column.Key), strKeyChar.ToUpper) = 0 Then
                            bolValid = False
                        End If
                    Case Else
                        Select Case Me.ActiveCell.Column.DataType.Name
                            Case "String"
                                Select Case ColumnEditTypeGet(Me.ActiveCell.Column.Key)
                                    ' ID columns accept only digits and letters. Under Option
                                    ' Compare Text, "A" To "Z" also matches lowercase, which is
                                    ' rewritten to uppercase in e.KeyChar, so typing 'k' puts 'K'
                                    ' in the cell.
                                    Case EditTypes.IDType
                                        Select Case strKeyChar
                                            Case "0" To "9"
                                                bolValid = True
                                            Case "A" To "Z"
                                                e.KeyChar = strKeyChar.ToUpper
                                                bolValid = True
                                            Case Else
                                                bolValid = False
                                        End Select
                                    ' Numeric-type string columns, and any other edit type not
                                    ' listed, accept every character here.
                                    Case EditTypes.NumericType
                                    Case EditTypes.PhoneType
                                        ' Phone columns allow digits, hyphen, parentheses, 'x' and
                                        ' space; text comparison also lets 'X' through.
                                        If InStr("0123456789-()x ", strKeyChar) = 0 Then
                                            bolValid = False
                                        End If
                                    Case Else
                                End Select
                            ' Checks run per keystroke only, so they limit the characters allowed,
                            ' not the final format. A Double column accepts "1-2.3.", for example.
                            Case "Byte"
                                If InStr("0123456789", strKeyChar) = 0 Then
                                    bolValid = False
                                End If
                            Case "Int16", "Int32"
                                If InStr("0123456789-", strKeyChar) = 0 Then
                                    bolValid = False
                                End If
                            Case "Double", "Decimal"
                                If InStr("0123456789.-", strKeyChar) = 0 Then
                                    bolValid = False
                                End If
                            Case "DateTime"
                                If InStr("0123456789/-", strKeyChar) = 0 Then
                                    bolValid = False
                                End If
                            Case Else
                        End Select
                End Select
                ' A rejected key is swallowed via e.Handled. An accepted key marks the cell
                ' Changed and raises the grid-level changed flag before the character reaches the
                ' editor.
                If bolValid = False Then
                    e.Handled = True
                Else
                    Me.ActiveCell.Tag = ValidationCodes.Changed
                    Me.DataIsChanged(True) = True
                End If
            End If
            '************************************************************************
        Catch ex As Exception
            ' Any failure is logged with this method's name, and the key is then processed
            ' normally.
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region " KeyDown "

    ''' <summary>
    ''' Both the Enter-to-select path for read-only grids and the arrow-key cell navigation for
    ''' editable grids run here.
    ''' </summary>
    Private Sub SuGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            If Editable = GridEditOptions.NoEdit Then
                ' Enter selects only a row that exists and is not hidden by a filter. The event
                ' carries strDataGroup and marks the trigger as an Enter key press.
                If e.KeyCode = Keys.Return Then
                    If (Not Me.ActiveRow Is Nothing) AndAlso Not Me.ActiveRow.IsFilteredOut Then
                        Dim ea As New GridEventArgs(Me.ActiveRow, ActiveCell, strDataGroup, ButtonPressed.KeyPressEnter)
                        RaiseEvent SearchSelected(Me, ea)
                    End If
                ElseIf e.Alt Or e.Control Or ((e.KeyCode >= Keys.Left) And (e.KeyCode <= Keys.Down)) Then
                    SearchGridPartial("")
                End If
                Exit Sub
            End If
            Dim objActiveCell As Infragistics.Win.UltraWinGrid.UltraGridCell = Me.ActiveCell
            If objActiveCell Is Nothing Then
                Exit Sub
            End If
            Dim bolArrowChange As Boolean = False
            Select Case e.KeyCode
                ' Up/Down are suppressed here so the grid does not move on its own. KeyUp performs
                ' the validated move instead. When a dropdown list is open, the key is left to the
                ' list.
                Case Keys.Up, Keys.Down
                    If Not Me.ValueListIsDroppedDown Then
                        e.Handled = True
                    End If
                Case Keys.Right
                    Try
                        ' Right leaves the cell when it is not editing, is a checkbox, has all its
                        ' text selected, or has the caret at the end. For text "abc" with SelStart
                        ' 3 it moves; with the caret at 1 it only moves the caret. Any error while
                        ' reading the cell also means "move".
                        bolArrowChange = (Not (objActiveCell.IsInEditMode AndAlso _
                                            objActiveCell.StyleResolved <> Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox AndAlso _
                                            objActiveCell.SelLength <> objActiveCell.Text.Length AndAlso _
                                            objActiveCell.SelStart <> objActiveCell.Text.Length))
                    Catch
                        bolArrowChange = True
                    End Try
                    If bolArrowChange = True Then
                        'Enter/Exit Edit Mode so the value list and validation and such works
                        Me.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.ExitEditMode, False, False)
                        Me.AfterExitEditModeValidation(objActiveCell)
                        ' Tabbing to the next cell, rather than moving right, follows the grid's
                        ' tab order, including wrapping to the next row.
                        Me.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.NextCellByTab, False, False)
                        e.Handled = True
                        Me.PerformAction(UltraGridAction.EnterEditMode, False, False)
                    End If
                Case Keys.Left
                    Try
                        ' Mirror of the Right-arrow test, except that the caret has to be at
                        ' position 0 before the cell is left.
                        bolArrowChange = (Not (objActiveCell.IsInEditMode AndAlso _
                                            objActiveCell.StyleResolved <> Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox AndAlso _
                                            objActiveCell.SelLength <> objActiveCell.Text.Length AndAlso _
                                            objActiveCell.SelStart <> 0))
                    Catch ex As Exception
                        bolArrowChange = True
                    End Try
                    If bolArrowChange = True Then
                        'Enter/Exit Edit Mode so the value list and validation and such works
                        Me.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.ExitEditMode, False, False)
                        Me.AfterExitEditModeValidation(objActiveCell)
                        Me.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.PrevCellByTab, False, False)
                        e.Handled = True
                        Me.PerformAction(UltraGridAction.EnterEditMode, False, False)
                    End If

                ' Plus and minus step a date cell by one day, and PageUp/PageDown step it back or
                ' forward one month. The cell text must be non-empty and pass EVDERELDates.IsDate.
                Case Keys.Add, Keys.Subtract, Keys.PageUp, Keys.PageDown
                    'Increment date +/- 1 month or day
                    If Not objActiveCell Is Nothing Then
                        If objActiveCell.Column.DataType.Name = "DateTime" OrElse objActiveCell.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Date Then
                            If objActiveCell.Text <> "" AndAlso EVDERELDates.IsDate(objActiveCell.Text) Then
                                ' Day steps need the text to split on "/" into exactly three
                                ' parts. Month steps do not check this.
                                Dim strArray() As String = objActiveCell.Text.Split("/"c)
                                Select Case e.KeyCode
                                    Case Keys.Add
                                        If strArray.Length = 3 Then
                                            objActiveCell.Value = CType(objActiveCell.Text, Date).AddDays(1)
                                        End If
                                    Case Keys.Subtract
                                        If strArray.Length = 3 Then
                                            objActiveCell.Value = CType(objActiveCell.Text, Date).AddDays(-1)
                                        End If
                                    Case Keys.PageUp
                                        objActiveCell.Value = CType(objActiveCell.Text, Date).AddMonths(-1)
                                    Case Keys.PageDown
                                        objActiveCell.Value = CType(objActiveCell.Text, Date).AddMonths(1)
                                End Select
                                ' Suppressing the key press stops '+' or '-' from also being typed
                                ' into the cell after its value has changed.
                                e.SuppressKeyPress = True
                            End If
                        End If
                    End If
                ' Errors in this handler are swallowed, so a failing step leaves the key to the
                ' grid's default handling.
                Case Else
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The cell's own value list is checked before the column's. The result is False when there is
    ''' no active cell, no list, or an error occurs.
    ''' </summary>
    Private Function ValueListIsDroppedDown() As Boolean
        Try
            If Not Me.ActiveCell Is Nothing Then
                If Not Me.ActiveCell.ValueList Is Nothing Then
                    Return Me.ActiveCell.ValueList.IsDroppedDown
                ElseIf Not Me.ActiveCell.Column.ValueList Is Nothing Then
                    Return Me.ActiveCell.Column.ValueList.IsDroppedDown
                End If
            End If
        Catch ex As Exception
            'NOP
        End Try
        Return False
    End Function

#End Region

#Region " KeyUp "

    ''' <summary>
    ''' Handles search typing in SelectOnly mode, plus the validated Up/Down/Space moves for
    ''' editable cells.
    ''' </summary>
    Private Sub SuGrid_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Dim strKey As String
        Try
            If Editable = GridEditOptions.NoEdit Then Exit Sub
            ' KeyValue 38 and 40 are Up and Down. Those keys skip search handling in SelectOnly
            ' mode and go to the move logic below.
            If Not (e.KeyValue = 38 OrElse e.KeyValue = 40) AndAlso Editable = GridEditOptions.SelectOnly Then
                If Not ActiveCell Is Nothing Then
                    If ActiveCell.Column.Key <> NortaNix.SU.Fields.stdvalue.ToString Then
                        ' Only plain letters, top-row digits, numpad digits and space extend the
                        ' search. Modified keys and all other keys reset it with an empty string.
                        If e.Alt Or e.Control Or e.KeyCode < Keys.Space _
                                Or Not (e.KeyCode = Keys.Space _
                                        Or (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) _
                                        Or (e.KeyCode >= Keys.A And e.KeyCode <= Keys.Z) _
                                        Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9)) Then
                            SearchGridPartial("")
                        Else
                            ' Letter and top-row digit key codes equal the character codes of
                            ' uppercase letters and digits, so Chr gives the right text. Numpad
                            ' codes do not: Keys.NumPad0 is 96, and Chr(96) is a backquote. That
                            ' is why numpad keys are mapped explicitly below.
                            strKey = Chr(e.KeyValue).ToString
                            If (e.KeyCode >= Keys.NumPad0) And (e.KeyCode <= Keys.NumPad9) Then
                                Select Case e.KeyCode
                                    Case Keys.NumPad0
                                        strKey = "0"
                                    Case Keys.NumPad1
                                        strKey = "1"
                                    Case Keys.NumPad2
                                        strKey = "2"
                                    Case Keys.NumPad3
                                        strKey = "3"
                                    Case Keys.NumPad4
                                        strKey = "4"
                                    Case Keys.NumPad5
                                        strKey = "5"
                                    Case Keys.NumPad6
                                        strKey = "6"
                                    Case Keys.NumPad7
                                        strKey = "7"
                                    Case Keys.NumPad8
                                        strKey = "8"
                                    Case Keys.NumPad9
                                        strKey = "9"
                                End Select
                            End If
                            SearchGridPartial(strKey)
                        End If
                        ' In SelectOnly mode a handled search key ends here, so the move logic
                        ' below is reached only for the stdvalue column or for Up/Down.
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If
            End If

            ' An open dropdown keeps the arrow keys for choosing list items.
            If Not ActiveCell Is Nothing Then
                If ValueListIsDroppedDown() Then Exit Sub
                ' The cell is captured before moving so validation runs on the cell being left,
                ' not the one activated by the move.
                Dim tActiveCell As Infragistics.Win.UltraWinGrid.UltraGridCell = ActiveCell
                Select Case e.KeyValue
                    Case Keys.Space
                        ' In the stdvalue column, Space commits the cell and advances to the cell
                        ' below, like Down.
                        If (Not ActiveCell Is Nothing) AndAlso (ActiveCell.Column.Key = NortaNix.SU.Fields.stdvalue.ToString) Then
                            Me.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.ExitEditMode, False, False)
                            Me.AfterExitEditModeValidation(tActiveCell)
                            Me.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.BelowCell, False, False)
                            Me.PerformAction(UltraGridAction.EnterEditMode, False, False)
                        End If
                    Case Keys.Up
                        Me.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.ExitEditMode, False, False)
                        Me.AfterExitEditModeValidation(tActiveCell)
                        Me.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.AboveCell, False, False)
                        e.Handled = True
                        Me.PerformAction(UltraGridAction.EnterEditMode, False, False)
                    Case Keys.Down
                        ' AddBlankLine grids keep an untouched blank last row (Tag still Nothing,
                        ' DataRow state Added). Down there is swallowed so the user cannot move
                        ' past an empty new row. The cast assumes the row's ListObject is a
                        ' DataRowView.
                        If AddBlankLine And (Me.ActiveRow.Index = Me.Rows.Count - 1) AndAlso Me.ActiveRow.Tag Is Nothing Then
                            'Last row in group and it has NOT been changed so don't flip to next row
                            Dim drv As DataRowView = Me.ActiveRow.ListObject
                            If drv.Row.RowState = DataRowState.Added Then
                                e.Handled = True
                                Exit Sub
                            End If
                        End If
                        Me.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.ExitEditMode, False, False)
                        Me.AfterExitEditModeValidation(tActiveCell)
                        Me.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.BelowCell, False, False)
                        e.Handled = True
                        Me.PerformAction(UltraGridAction.EnterEditMode, False, False)
                    ' Only records that the numpad decimal key was used. The flag is not cleared
                    ' in this handler.
                    Case Keys.Decimal
                        bolDecimalEntered = True
                    Case Else

                End Select
            End If
        Catch
        End Try
    End Sub

#End Region

#End Region

#Region " GotFocus Function "


    ''' <summary>
    ''' Runs only when focus has really left the grid. If the owning SasForm still reports this grid
    ''' as its active child control, nothing is done.
    ''' </summary>
    Private Sub SuGrid_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        If Not Me.Focused Then
            If Not Me.SasForm Is Nothing Then
                If Me.SasForm.ActiveChildControl Is Me Then
                    Exit Sub
                End If
            End If
            Try
                '*******************************************************************
                If Not Me.dcSuDataControl Is Nothing Then
                    ' Focus changes caused while the data control is raising its edit events are
                    ' ignored. Exit Try still runs the Finally block, so bolFocused is cleared
                    ' anyway.
                    If Me.dcSuDataControl.InDataEditEvents Then
                        Exit Try
                    End If
                End If
                '*******************************************************************

                '*******************************************************************
                If Not Me.ActiveCell Is Nothing Then
                    If (Not Me.SasForm Is Nothing) Then
                        If Me.SasForm.ActiveChildControl Is Me Then
                            Exit Try
                        End If
                    End If
                    ' A cell that is still in edit mode with unsaved changes marks its row Changed
                    ' and commits it through RowUpdate, so edits are not lost when the user clicks
                    ' away.
                    If Me.ActiveCell.IsInEditMode And Me.ActiveCell.DataChanged Then
                        Me.ActiveRow.Tag = ValidationCodes.Changed
                        Me.RowUpdate()
                    End If
                End If
                '*******************************************************************

                aUIElementHover = Nothing

            Catch ex As Exception

            Finally
                ' bolFocused is cleared on every path through the Try, including the early exits
                ' and errors, but not when the outer focus checks return first.
                bolFocused = False
            End Try
        End If
    End Sub

#End Region

#Region " MouseEnterElement "

    ''' <summary>
    ''' Every hovered element is remembered in aUIElementHover. A tooltip is shown only when the
    ''' element's exact type is CellUIElement; subclasses are not matched.
    ''' </summary>
    Private Sub SuGrid_MouseEnterElement(ByVal sender As Object, ByVal e As Infragistics.Win.UIElementEventArgs) Handles Me.MouseEnterElement
        Try
            aUIElementHover = e.Element
            If aUIElementHover Is Nothing OrElse (aUIElementHover.GetType IsNot GetType(Infragistics.Win.UltraWinGrid.CellUIElement)) Then
                Exit Sub
            End If
            Dim objCell As Infragistics.Win.UltraWinGrid.UltraGridCell = aUIElementHover.GetContext(GetType(Infragistics.Win.UltraWinGrid.UltraGridCell))
            If Not (objCell Is Nothing) Then
                ToolTipShow(objCell)
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region " MouseLeaveElement "

    ''' <summary>
    ''' Only leaving a cell element hides the tooltip, so moving between other parts of the grid
    ''' leaves it as it is.
    ''' </summary>
    Private Sub SuGrid_MouseLeaveElement(ByVal sender As Object, ByVal e As Infragistics.Win.UIElementEventArgs) Handles Me.MouseLeaveElement
        Try
            If e.Element.GetType IsNot GetType(Infragistics.Win.UltraWinGrid.CellUIElement) Then
                Exit Sub
            End If
            ToolTipHide()
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region " MouseLeave "

    ''' <summary>
    ''' Leaving the control entirely forgets the hovered element. The tooltip itself is hidden by
    ''' the element-leave handler.
    ''' </summary>
    Private Sub SuGrid_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        Try
            aUIElementHover = Nothing
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region " Parent  Info "

    ''' <summary>
    ''' Adds up the Left of every ancestor up to, but not including, the form; the control's own
    ''' Left is not counted. For example, a grid in a panel at 10 inside a group box at 5 gives 15.
    ''' On error the Integer default of 0 is returned.
    ''' </summary>
    Private Function ParentLeft(ByVal obj As System.Windows.Forms.Control) As Integer
        Try
            If obj.Parent Is Nothing Then
                Return 0
            End If
            If TypeOf obj.Parent Is Form Then
                Return 0
            End If
            Return obj.Parent.Left + ParentLeft(obj.Parent)
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function

    ''' <summary>
    ''' Vertical counterpart of ParentLeft: it adds up ancestor Top values and stops below the form.
    ''' </summary>
    Private Function ParentTop(ByVal obj As System.Windows.Forms.Control) As Integer
        Try
            If obj.Parent Is Nothing Then
                Return 0
            End If
            If TypeOf obj.Parent Is Form Then
                Return 0
            End If
            Return obj.Parent.Top + ParentTop(obj.Parent)
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function

    ''' <summary>
    ''' Walks up the parent chain and returns the first Form found, or Nothing when the chain ends
    ''' without one.
    ''' </summary>
    Private Function ParentControl(ByVal obj As System.Windows.Forms.Control) As Object
        Try
            If obj.Parent Is Nothing Then
                Return Nothing
            End If
            If TypeOf obj.Parent Is Form Then
                Return obj.Parent
            End If

            Return ParentControl(obj.Parent)
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return Nothing
    End Function

#End Region

#Region " Repeat Property "

    ''' <summary>
    ''' Because barRepeat is bound with Handles, assigning a bar here connects its
    ''' RepeatButtonClicked event to the handler below. Assigning Nothing disconnects it.
    ''' </summary>
    <Description("Sets repeat information when textbox gets focus."), DefaultValue(GetType(SuRepeatBar), Nothing), _
     Browsable(False), Category("RepeatBar")> _
     Public Property RepeatBar() As SuRepeatBar
        Get
            Return barRepeat
        End Get
        Set(ByVal Value As SuRepeatBar)
            barRepeat = Value
        End Set
    End Property

    ''' <summary>
    ''' Acts only when the bar says the click targets this grid by name, the grid is editable and a
    ''' cell is active. The previous value comes from PreviousValue for this row and column.
    ''' </summary>
    Private Sub barRepeat_RepeatButtonClicked(ByVal Sender As Object, ByVal e As RepeatEventArgs) Handles barRepeat.RepeatButtonClicked
        Dim lngIndex As Integer
        If e.RepeatControlName = Me.Name And Editable <> GridEditOptions.NoEdit AndAlso Not Me.ActiveCell Is Nothing Then
            Try
                If Not Me.ActiveCell.ValueList Is Nothing Then
                    ' With a value list, the previous value is resolved through the list's
                    ' GetValue. If that gives Nothing the cell keeps its value, although the row
                    ' is still marked Changed below.
                    Dim obj As Object = Me.ActiveCell.ValueList.GetValue(PreviousValue(GridStyle, Me.ActiveCell.Row, Me.ActiveCell.Column.Key), lngIndex)
                    If obj IsNot Nothing Then
                        Me.ActiveCell.Value = obj
                    End If
                ElseIf Not Me.ActiveCell.Column.ValueList Is Nothing Then
                    Dim obj As Object = Me.ActiveCell.Column.ValueList.GetValue(PreviousValue(GridStyle, Me.ActiveCell.Row, Me.ActiveCell.Column.Key), lngIndex)
                    If obj IsNot Nothing Then
                        Me.ActiveCell.Value = obj
                    End If
                Else
                    Me.ActiveCell.Value = PreviousValue(GridStyle, Me.ActiveCell.Row, Me.ActiveCell.Column.Key)
                End If
                Me.ActiveRow.Tag = ValidationCodes.Changed
                ' Runs the same post-edit validation as a keyboard move, so repeated values are
                ' checked like typed ones.
                Me.AfterExitEditModeValidation(Me.ActiveCell)
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' The Static flag is per grid instance and stops re-entry while setting Cell.Value raises
    ''' events that could call back in. The Finally block resets it, including after the Exit Sub
    ''' below.
    ''' </summary>
    Private Sub RepeatSet(ByVal Cell As Infragistics.Win.UltraWinGrid.UltraGridCell)
        Static bolInRepeatSet As Boolean = False
        If bolInRepeatSet Then
            Exit Sub
        End If
        Try
            bolInRepeatSet = True
            '****************************************************************************************
            'Last property RECEIVED from repeatbar
            Dim strPreviousProperty As String = PreviousValue(GridStyle, Cell.Row, Cell.Column.Key)
            ' The previous value is always published to the repeat bar, even when the cell itself
            ' is not filled.
            If Not barRepeat Is Nothing Then
                barRepeat.RepeatControlName = Me.Name
                barRepeat.PreviousTextValue = strPreviousProperty
            End If
            '****************************************************************************************

            If TestRepeats AndAlso Cell.Column.DataType Is GetType(Boolean) Then
                ' For Boolean columns with repeat enabled, the cell is set to True only when the
                ' previous value is true and the current one is not. A true previous value never
                ' clears a checked cell.
                If Repeat(Cell.Column.Key) AndAlso EVDERELMisc.ToBoolean(strPreviousProperty) AndAlso Not EVDERELMisc.ToBoolean(Cell.Value) Then
                    Cell.Row.Tag = ValidationCodes.Changed
                    Cell.Value = True
                    Exit Sub
                End If
            ElseIf (Cell.Text = "") And (strPreviousProperty <> "") Then
                If TestRepeats AndAlso Repeat(Cell.Column.Key) Then
                    Cell.Row.Tag = ValidationCodes.Changed
                    If TypeOf Cell.ValueListResolved Is suGridDropDown Then
                        Cell.Value = CType(Cell.ValueListResolved, suGridDropDown).GetValueMemberValue(strPreviousProperty)
                    Else
                        Cell.Value = strPreviousProperty
                    End If
                    Me.PerformAction(UltraGridAction.EnterEditMode, False, False)
                End If
            End If
        Catch
        Finally
            bolInRepeatSet = False
        End Try
    End Sub

    'For Search
    Public Function SearchHandled() As Boolean Implements ISasControls.SearchHandled
        ' Returns True when the grid handled a search request itself, and False when the caller
        ' should handle it. Add/Delete button columns and non-editable cells always return False.
        Try
            If Not (ActiveCell Is Nothing) And (SearchPerform) And (Editable <> GridEditOptions.NoEdit) Then
                Dim objCell As Infragistics.Win.UltraWinGrid.UltraGridCell = ActiveCell
                If (objCell.Column.Key = SpecialColumnKeys.DeleteButton.ToString) Or (objCell.Column.Key = SpecialColumnKeys.AddButton.ToString) Then
                    Return False
                End If
                If (objCell.Activation <> Activation.AllowEdit) Or (objCell.Column.CellActivation <> Activation.AllowEdit) Or (objCell.Band.Override.AllowUpdate = DefaultableBoolean.False) Or Editable = GridEditOptions.NoEdit Then
                    Return False
                End If
                ' Edit-button and dropdown cells open SearchScreen. If a list is already dropped
                ' down, it is closed and the cell is restored to its OriginalValue first, so a
                ' half-chosen item is discarded.
                If objCell.StyleResolved = Infragistics.Win.UltraWinGrid.ColumnStyle.EditButton Or _
                    objCell.StyleResolved = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDown Or _
                    objCell.StyleResolved = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList Or _
                    objCell.StyleResolved = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownValidate Then
                    SearchHandled = True
                    If ValueListIsDroppedDown() Then
                        Me.PerformAction(UltraGridAction.ExitEditMode)
                        Me.ActiveCell.Value = Me.ActiveCell.OriginalValue
                    End If
                    SearchScreen(Me.ActiveCell)

                ElseIf objCell.StyleResolved = Infragistics.Win.UltraWinGrid.ColumnStyle.Date Then
                    SearchHandled = True
                    Try
                        Me.ActiveCell.EditorResolved.DropDown()
                    Catch ex As Exception
                        'Do Nothing
                    End Try
                Else
                    Return False
                End If
                objCell = Nothing
            Else
                SearchHandled = False
            End If
        Catch ex As Exception
            ' Errors are logged, and the caller is told the search was not handled.
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
            SearchHandled = False
        End Try

    End Function

#End Region

End Class

#End Region
