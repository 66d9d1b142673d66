' Handles the grid's own events: row commits, checkbox drag selection, entering and leaving edit
' mode, cell edits, data errors, clicks, focus, layout setup and row initialization. Data errors
' are turned into cell values and validation codes, and the grid's own error handling is
' cancelled. The business layer in mBusLayer is consulted for row validation, partial-edit
' permission and row setup. bolInValidationEvents is set around validation calls and restored in
' Finally blocks, and the Error handler reads it to cancel errors raised meanwhile. _MouseClick is
' set on click, read by Enter, and cleared by Enter and Leave. Values noted on entering edit mode
' are kept in shared fields.
Option Compare Text
Option Explicit On

Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NortaNix
Imports JalnoRen.Interfaces
Imports System.Data
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Shared
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTree
Imports System.IO
Imports Infragistics.Win.Misc
Imports EVDEREL
Imports Infragistics.Win.Formulas
Imports System.Drawing
Imports Infragistics.Win.UltraWinEditors
Imports System.ComponentModel

Partial Public Class SuGrid
    Inherits Infragistics.Win.UltraWinGrid.UltraGrid

    ''' <summary>
    ''' Before a row is committed, runs business-layer validation on each null cell whose underlying
    ''' DataColumn does not allow nulls, but only for rows tagged ValidationCodes.Active.
    ''' </summary>
    Private Sub SuGrid_BeforeRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableRowEventArgs) Handles Me.BeforeRowUpdate

        ' Static, so it is shared across calls. It stops a nested BeforeRowUpdate, for example one
        ' raised by ExitEditMode or ValidateData, from validating the same row again. Finally
        ' always resets it.
        Static bolInEvent As Boolean

        If bolInEvent Then Exit Sub

        Dim bolCurrentInValidationEvents As Boolean
        Dim row As UltraGridRow

        ' Keeps the flag's value at entry so it can be restored after each ValidateData call and
        ' again in Finally, even when an exception is logged.
        bolCurrentInValidationEvents = bolInValidationEvents
        Try

            ' Nothing is validated unless a business layer is attached and DoValidate is True.
            If Not mBusLayer Is Nothing And [DoValidate] Then

                Dim x As UltraGridCell

                bolInEvent = True
                If Not dcSuDataControl Is Nothing Then
                    ' Passes the data control's batch key to the grid before any validation runs.
                    [BatchKey] = dcSuDataControl.BatchKey
                End If

                row = e.Row
                ' CByte of an empty Tag gives 0. A Tag that cannot convert throws, and the outer
                ' Catch logs it.
                If CByte(row.Tag) = ValidationCodes.Active Then
                    Dim dtTable As DataTable
                    dtTable = Nothing
                    Try
                        ' Reaches the DataTable behind the row through its DataRowView. If the
                        ' list object is not a DataRowView, dtTable stays Nothing, every null cell
                        ' counts as nullable, and nothing is validated.
                        dtTable = CType(CType(row.ListObject, DataRowView).Row, DataRow).Table
                    Catch ex As Exception
                        dtTable = Nothing
                    End Try

                    For Each x In row.Cells
                        If x.IsInEditMode Then
                            Try
                                ' Only the active cell's editor is closed. This commits its
                                ' pending text so the DBNull test below sees the value the user
                                ' typed.
                                If ActiveCell Is x AndAlso ActiveCell.IsInEditMode Then
                                    Me.PerformAction(UltraGridAction.ExitEditMode, False, False)
                                End If
                            Catch ex As Exception

                            End Try
                        End If

                        If x.Value Is DBNull.Value Then
                            Dim bolIsNull As Boolean
                            bolIsNull = True
                            If Not dtTable Is Nothing Then
                                ' Columns that are not in the DataTable, such as unbound button
                                ' columns, keep bolIsNull True and are skipped.
                                If dtTable.Columns.IndexOf(x.Column.Key) >= 0 Then
                                    bolIsNull = dtTable.Columns(x.Column.Key).AllowDBNull
                                End If
                            End If
                            If Not bolIsNull Then
                                ' While this flag is True, SuGrid_Error cancels any grid error
                                ' raised during ValidateData instead of handling it.
                                bolInValidationEvents = True
                                mBusLayer.ValidateData(Me, x)
                                bolInValidationEvents = bolCurrentInValidationEvents
                            End If
                        End If
                    Next

                End If

            End If
        Catch ex As Exception

            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        Finally

            bolInEvent = False
            bolInValidationEvents = bolCurrentInValidationEvents

        End Try

    End Sub

    ''' <summary>
    ''' Gives checkbox columns drag-to-fill. When a selection runs down one column from an editable
    ''' checkbox, each editable cell in it takes the first cell's checked state, and the selection
    ''' change itself is cancelled.
    ''' </summary>
    Private Sub SuGrid_BeforeSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeSelectChangeEventArgs) Handles Me.BeforeSelectChange

        Try
            If ActiveCell Is Nothing Then Exit Sub

            If e.NewSelections.Cells.Count = 0 Then Exit Sub

            ' Only the first and last selected cells are compared, so the selection must start and
            ' end in the same column.
            If Not e.NewSelections.Cells(0).Column.Index = e.NewSelections.Cells(e.NewSelections.Cells.Count - 1).Column.Index Then
                Exit Sub
            End If

            ' Needs an editable active checkbox cell, at least two selected cells, a checkbox as
            ' the last cell and an editable column at the first cell.
            If ActiveCell.StyleResolved = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox AndAlso
               ActiveCell.Activation = Activation.AllowEdit AndAlso
               e.NewSelections.Cells.Count > 1 AndAlso
               e.NewSelections.Cells(e.NewSelections.Cells.Count - 1).StyleResolved = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox AndAlso
               e.NewSelections.Cells(0).Column.CellActivation = Activation.AllowEdit Then

                Dim bolCheck As Boolean
                ' For example, dragging from a checked cell over two more cells, one unchecked and
                ' one checked, sets only the unchecked one to True. Only that cell's row is tagged
                ' Changed and sent to RowUpdate.
                bolCheck = EVDEREL.EVDERELMisc.ToBoolean(e.NewSelections.Cells(0).Value)
                For intPtr As Int32 = 1 To e.NewSelections.Cells.Count - 1
                    Dim c As UltraGridCell
                    c = e.NewSelections.Cells(intPtr)
                    ' Cells or rows that are not AllowEdit are skipped, as are cells that already
                    ' hold the target value, so unchanged rows are not pushed through RowUpdate.
                    If c.Activation = Activation.AllowEdit AndAlso
                        c.Row.Activation = Activation.AllowEdit AndAlso
                        EVDEREL.EVDERELMisc.ToBoolean(c.Value) <> bolCheck Then
                        c.Value = bolCheck
                        c.Row.Tag = ValidationCodes.Changed
                        c.Tag = ValidationCodes.Changed
                        RowUpdate(c.Row)
                    End If
                    c = Nothing
                Next

                ' The values are already set, so cancelling keeps the dragged range from staying
                ' selected.
                e.Cancel = True

            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Decides whether the active cell may enter edit mode from the Editable setting. FullEdit
    ''' always allows it. SelectOnly allows only the Selected special column. PartialEdit asks the
    ''' business layer per cell and allows editing when there is none.
    ''' </summary>
    Private Sub SuGrid_BeforeEnterEditMode(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.BeforeEnterEditMode

        Try

            Select Case Me.[Editable]
                Case GridEditOptions.NoEdit
                    e.Cancel = True
                Case GridEditOptions.FullEdit
                Case GridEditOptions.SelectOnly
                    If Not ActiveCell.Column.Key = [SpecialColumnKeys].[Selected].ToString Then e.Cancel = True
                Case GridEditOptions.PartialEdit
                    If Not mBusLayer Is Nothing Then
                        If mBusLayer.CancelEdit(Me, ActiveCell) Then
                            e.Cancel = True
                        End If
                    End If
            End Select

            ' Records the cell and its value at edit entry even when entry was cancelled, and
            ' clears the decimal-entry flag. If there is no active cell, the exception is
            ' swallowed before these are set.
            cellBeforeEnterExitMode = Me.ActiveCell
            objBeforeEnterEditModeValue = Me.ActiveCell.Value
            bolDecimalEntered = False

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs on each keystroke. A change counts only when it is a user edit in the active cell while
    ''' it is in edit mode, and never while bolSettingDataView is True.
    ''' </summary>
    Private Sub SuGrid_CellChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles Me.CellChange

        Try

            If Not bolSettingDataView Then
                If e.Cell.DataChanged AndAlso e.Cell.IsInEditMode AndAlso e.Cell.IsActiveCell Then
                    DataIsChanged(True) = True
                    e.Cell.Row.Tag = ValidationCodes.Changed
                    ' A checkbox toggle has no further typing to wait for, so it leaves edit mode
                    ' at once and runs the after-exit validation straight away.
                    If e.Cell.StyleResolved = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox Then
                        Me.PerformAction(UltraGridAction.ExitEditMode, False, False)
                        AfterExitEditModeValidation(e.Cell)
                    End If
                End If
            End If

        Catch ex As Exception

            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' When a pending value was stashed in cellBeforeCellUpdate and objNewValue, it is written to
    ''' the cell, which is marked Invalid. The grid is told to raise no error, keep the new value
    ''' and leave edit mode. Otherwise it only leaves edit mode for columns that ValidateCellErrors
    ''' accepts.
    ''' </summary>
    Private Sub SuGrid_CellDataError(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellDataErrorEventArgs) Handles Me.CellDataError

        Try


            ' Both operands of Or are evaluated, but only the two field references are tested. The
            ' stash is used only when both are set.
            If Not (cellBeforeCellUpdate Is Nothing Or objNewValue Is Nothing) Then

                cellBeforeCellUpdate.Value = objNewValue

                ValidationChange(ActiveCell, "", ValidationCodes.Invalid)

                ActiveCell.Appearance.Image = Nothing
                e.RaiseErrorEvent = False
                e.RestoreOriginalValue = False
                e.StayInEditMode = False

                AfterExitEditModeValidation(cellBeforeCellUpdate)

                ' The stash is cleared so it is applied to one data error only.
                cellBeforeCellUpdate = Nothing
                objNewValue = Nothing

            Else


                If ValidateCellErrors(ActiveCell.Column.Key) Then
                    e.StayInEditMode = False
                End If

            End If

        Catch ex As Exception

            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try

    End Sub
    ''' <summary>
    ''' A click on a cell's button opens the search screen for that cell, and any failure is logged.
    ''' </summary>
    Private Sub SuGrid_ClickCellButton(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles Me.ClickCellButton
        Try
            SearchScreen(e.Cell)
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' A double-click on a row selector activates that row and raises SearchSelected with
    ''' DoubleClickRow. Elsewhere, only a NoEdit grid reacts, by raising SearchSelected for the cell
    ''' with DoubleClickCell. All of this is skipped while the data control is in its data edit
    ''' events.
    ''' </summary>
    Private Sub SuGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick

        Try

            If Not dcSuDataControl Is Nothing Then
                If dcSuDataControl.InDataEditEvents Then Exit Sub
            End If

            If aUIElementHover Is Nothing Then Exit Sub


            If TypeOf aUIElementHover Is RowSelectorUIElement Then
                Dim rowui As RowSelectorUIElement

                rowui = aUIElementHover
                Me.ActiveRow = rowui.Row
                Dim sargs As New GridEventArgs(rowui.Row, Nothing, strDataGroup, ButtonPressed.DoubleClickRow)
                RaiseEvent SearchSelected(Me, sargs)
                rowui = Nothing

            Else

                If [Editable] = GridEditOptions.NoEdit Then
                    Dim cell As UltraGridCell
                    ' GetContext returns Nothing when the element is not inside a cell, for
                    ' example a header, so nothing is raised then.
                    cell = CType(aUIElementHover.GetContext(GetType(UltraGridCell)), UltraGridCell)
                    If Not cell Is Nothing Then
                        Me.ActiveRow = cell.Row
                        Dim sargs As New GridEventArgs(cell.Row, cell, strDataGroup, ButtonPressed.DoubleClickCell)
                        RaiseEvent SearchSelected(Me, sargs)
                    End If
                End If


            End If

        Catch ex As Exception

            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' A click on a read-only grid runs SearchGridPartial with an empty string. Every click sets
    ''' _MouseClick, which the Enter handler reads and clears.
    ''' </summary>
    Private Sub SuGrid_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick

        If Me.Editable = GridEditOptions.NoEdit Then

            SearchGridPartial("")

        End If

        _MouseClick = True

    End Sub

    ''' <summary>
    ''' On entering a single-band grid while not searching, puts the cursor on the first cell. If
    ''' the grid is empty and AddBlankLine is set, a blank row is added first. A mouse entry skips
    ''' this, so the clicked cell keeps activation.
    ''' </summary>
    Private Sub SuGrid_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter

        Try

            If Not bolSearching And Me.DisplayLayout.Bands.Count = 1 Then
                If ActiveCell Is Nothing OrElse ActiveCell.Column.Hidden Then
                    If Not _MouseClick Then
                        If Me.Rows.Count = 0 AndAlso AddBlankLine AndAlso Not SearchDataView Is Nothing AndAlso
                            Not SearchDataView.Table Is Nothing Then
                            SearchDataView.AddNew()
                        End If
                        ActivateCell(0)
                    End If
                Else
                    ' Maintenance grids with SetToTop move activation to the first cell. Focus
                    ' then goes back to the control that was active on the parent form, so the
                    ' grid gets a current row without taking focus.
                    If Me.GridStyle = GridStyles.Maintenance And Me.[SetToTop] = True Then
                        Dim ctlControl As Control
                        ctlControl = ParentForm.ActiveControl
                        ActivateCell(0)
                        ParentForm.ActiveControl = ctlControl
                        If ctlControl.Visible Then ctlControl.Focus()
                    End If
                End If
            End If

        Catch ex As Exception

            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        Finally

            ' Cleared in Finally so a click is only honoured for the Enter that follows it.
            _MouseClick = False

        End Try

    End Sub

    Private Sub SuGrid_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        _MouseClick = False
    End Sub

    ''' <summary>
    ''' Turns grid data errors into corrections, reverts or validation codes and cancels the grid's
    ''' own error handling. It covers unique-constraint failures, dates with a blank year, blank
    ''' input, over-long decimals, and columns handed to the business layer.
    ''' </summary>
    Private Sub SuGrid_Error(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.ErrorEventArgs) Handles Me.Error

        ' Errors raised while validation is already running are cancelled outright, so nested
        ' validation cannot start.
        If bolInValidationEvents Then
            e.Cancel = True
            Exit Sub
        End If

        Dim bolBeforeInValidationEvents As Boolean
        bolBeforeInValidationEvents = bolInValidationEvents
        Try

            bolInValidationEvents = True

            If Not e.DataErrorInfo Is Nothing Then

                If e.DataErrorInfo.Cell Is Nothing Then
                    'See if cell exists with column name provided.
                    If Not e.DataErrorInfo.Row Is Nothing Then
                        ' The column name is read from the quoted part of the message. For
                        ' example, "Unable to update the row: Column 'Code' is constrained to be
                        ' unique..." split on single quotes gives three pieces, and piece 1 is
                        ' "Code".
                        If e.ErrorText.StartsWith("Unable to update the row") AndAlso e.ErrorText.Contains("constrained to be unique") Then
                            Dim aryError() As String
                            aryError = e.ErrorText.Split(CChar("'"))
                            ' At least three pieces are needed so the name was actually enclosed
                            ' in quotes.
                            If aryError.GetUpperBound(0) > 1 Then
                                ' Only a visible column gets the Duplicate mark. The row's pending
                                ' changes are cancelled, and the grid's error stays cancelled.
                                If Not ColumnHidden(aryError(1), e.DataErrorInfo.Row.Band.Index) Then
                                    e.Cancel = True
                                    e.DataErrorInfo.Row.CancelUpdate()
                                    ValidationChange(e.DataErrorInfo.Row.Cells(aryError(1)), "Duplicate Value.", ValidationCodes.Duplicate)
                                End If
                            End If
                        End If
                    End If
                Else


                    Dim strNewValue As String

                    ' A masked date typed without its year, such as "03/15/____", has the current
                    ' year filled in. If that makes a valid date, it is stored and the error is
                    ' cancelled. Finally still restores the flag on Exit Sub.
                    If e.DataErrorInfo.Cell.Column.DataType.Name = "DateTime" AndAlso e.DataErrorInfo.InvalidValue.ToString.EndsWith("/____") Then
                        strNewValue = e.DataErrorInfo.InvalidValue.ToString.Replace("____", Date.Today.Year.ToString)
                        If EVDEREL.EVDERELDates.IsDate(strNewValue) Then

                            e.DataErrorInfo.Cell.Value = strNewValue
                            e.Cancel = True
                            Exit Sub

                        End If
                    End If

                    ' Columns that ValidateCellErrors accepts are handed to the business layer
                    ' whole, and the grid's error is cancelled.
                    If ValidateCellErrors(e.DataErrorInfo.Cell.Column.Key) AndAlso Not BusLayer Is Nothing Then
                        bolInValidationEvents = True
                        BusLayer.ValidateData(Me, e)
                        bolInValidationEvents = False
                        e.Cancel = True
                        Exit Sub
                    End If

                    ' Blank invalid input clears the cell to DBNull, records an empty previous
                    ' value and marks the cell Changed, instead of rejecting the entry.
                    If EVDEREL.EVDERELStrings.ToString(e.DataErrorInfo.InvalidValue) = "" Then

                        Try
                            e.DataErrorInfo.Cell.Value = DBNull.Value
                            PreviousValue(Me.GridStyle, e.DataErrorInfo.Cell.Row, e.DataErrorInfo.Cell.Column.Key) = ""
                            e.Cancel = True
                            ValidationChange(e.DataErrorInfo.Cell, ValidationCodes.Changed)
                        Catch ex As Exception

                        End Try

                    Else

                        Try
                            Dim objValue As Object
                            Dim bolTrimOnly As Boolean
                            ' Any other invalid input reverts to the cell's original value unless
                            ' the decimal case below fits it.
                            objValue = e.DataErrorInfo.Cell.OriginalValue
                            bolTrimOnly = False
                            If e.DataErrorInfo.ErrorText.StartsWith("Unable to update the data value: Value must contain no more than") AndAlso
                                e.DataErrorInfo.Cell.Column.DataType.Name = "Decimal" Then
                                If EVDEREL.EVDERELNumbers.IsNumeric(e.DataErrorInfo.InvalidValue) Then
                                    Try
                                        ' The column's Format is used when it has one, otherwise
                                        ' "0.00". For example, 12.3456 with no format becomes
                                        ' "12.35", 5 characters. With MaxLength 5 it is kept and
                                        ' marked TrimToFit. With MaxLength 4 the cell reverts.
                                        Dim strFormat As String = "0.00"
                                        If EVDEREL.EVDERELStrings.ToString(e.DataErrorInfo.Cell.Column.Format) > "" Then
                                            strFormat = e.DataErrorInfo.Cell.Column.Format
                                        End If
                                        Dim strFormattedValue As String
                                        strFormattedValue = EVDEREL.EVDERELNumbers.DecimalValue(e.DataErrorInfo.InvalidValue).ToString(strFormat)
                                        If strFormattedValue.Length <= e.DataErrorInfo.Cell.Column.MaxLength Then
                                            objValue = strFormattedValue
                                            bolTrimOnly = True
                                        End If
                                    Catch ex As Exception

                                    End Try

                                End If
                            End If

                            e.DataErrorInfo.Cell.Value = objValue
                            ' The previous value is taken from the cell's display text after the
                            ' assignment, so it matches what the user now sees.
                            PreviousValue(Me.GridStyle, e.DataErrorInfo.Cell.Row, e.DataErrorInfo.Cell.Column.Key) = e.DataErrorInfo.Cell.Text
                            e.Cancel = True
                            If bolTrimOnly Then
                                ValidationChange(e.DataErrorInfo.Cell, ValidationCodes.TrimToFit)
                            End If
                        Catch ex As Exception

                        End Try

                    End If

                End If

            End If

        Catch ex As Exception

            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        Finally

            bolInValidationEvents = bolBeforeInValidationEvents

        End Try

    End Sub

    ''' <summary>
    ''' Sets up the grid the first time it gains focus. It returns at once while bolFocused is True,
    ''' and it sets that flag before any other check.
    ''' </summary>
    Private Sub SuGrid_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus

        Try

            If bolFocused Then Exit Sub

            bolFocused = True

            If Me.DataSource Is Nothing Then Exit Sub

            If Not dcSuDataControl Is Nothing Then
                If dcSuDataControl.InValidationEvents Then Exit Sub
            End If

            ' An editable grid goes on only if the data control accepts it as the current control.
            ' NoEdit grids skip this check.
            If Not dcSuDataControl Is Nothing And Me.Editable <> GridEditOptions.NoEdit Then
                If Not dcSuDataControl.CurrentControlSet(Me) Then Exit Sub
            End If


            ' With no active cell, the cell held by aUIElementHover is activated if there is one.
            ' Otherwise, an active row past the first or any child row is left as it is. Failing
            ' both, a blank row is added to an empty grid when AddBlankLine is set, and
            ' SearchGridPartial runs.
            If ActiveCell Is Nothing Then

                If Not aUIElementHover Is Nothing Then
                    Dim cell As UltraGridCell
                    cell = CType(aUIElementHover.GetContext(GetType(UltraGridCell)), UltraGridCell)
                    If Not cell Is Nothing Then
                        cell.Activate()
                        Exit Sub
                    End If
                End If

                If Not ActiveRow Is Nothing Then
                    If ActiveRow.Index > 0 Or ActiveRow.HasParent Then
                        Exit Sub
                    End If
                End If

                If Not Me.Rows Is Nothing Then
                    If Me.Rows.Count = 0 And AddBlankLine And Not SearchDataView Is Nothing AndAlso
                        Not SearchDataView.Table Is Nothing Then
                        SearchDataView.AddNew()
                    End If
                End If

                SearchGridPartial("")

            Else
                ' An active cell in a hidden column counts as no usable cell. A visible one goes
                ' to RepeatSet.
                If ActiveCell.Column.Hidden Then
                    SearchGridPartial("")
                Else
                    RepeatSet(ActiveCell)
                End If
            End If

            ' Enters edit mode and selects all text, then extends the selection one character
            ' left, unless the grid is NoEdit or bolDontEnterEditMode is set.
            If Not Me.Editable = GridEditOptions.NoEdit And Not bolDontEnterEditMode Then
                Me.PerformAction(UltraGridAction.EnterEditMode, False, False)
                Me.PerformAction(UltraGridAction.SelectAllText)
                Me.PerformAction(UltraGridAction.CharLeftExtend)
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Copies the control's own settings onto the display layout: add row, filtering, sizing,
    ''' tooltips, header clicks, cell button image, navigation, scrollbars, pinning, delete and add
    ''' button columns, and style-specific appearance.
    ''' </summary>
    Private Sub SuGrid_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles Me.InitializeLayout

        ' A static guard stops reentrant runs while the layout is being changed here. Closing
        ' parent forms are skipped too.
        Static bolInLayout As Boolean = False

        If bolInLayout Or ParentFormIsClosing() Then Exit Sub

        Try

            bolInLayout = True

            Dim objOverride As UltraGridOverride
            objOverride = Me.DisplayLayout.Override

            ' AddBlankLine puts a fixed add-new row at the top.
            If AddBlankLine Then objOverride.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.FixedAddRowOnTop
            If AllowFiltering Then objOverride.AllowRowFiltering = DefaultableBoolean.True


            objOverride.AllowColSizing = AllowColSizing.Free

            ' Columns auto-size to all rows in the band unless bolDontResizeColumn is set.
            If Not bolDontResizeColumn Then
                objOverride.ColumnAutoSizeMode = ColumnAutoSizeMode.AllRowsInBand
            End If

            If CellToolTip Then
                objOverride.TipStyleCell = Infragistics.Win.UltraWinGrid.TipStyle.Show
            Else
                objOverride.TipStyleCell = Infragistics.Win.UltraWinGrid.TipStyle.Hide
            End If
            objOverride.HeaderClickAction = HeaderClickAction

            If Not Me.ImageList Is Nothing Then
                objOverride.CellButtonAppearance.Image = GetImage("", ImageSearchIndex)
                objOverride.CellButtonAppearance.BackColor = BackColorValue()
            End If

            objOverride = Nothing

            Me.DisplayLayout.TabNavigation = TabNavigation
            Me.DisplayLayout.Scrollbars = Scrollbars
            Me.DisplayLayout.UseFixedHeaders = AllowUserPinning

            If DeleteButton Then
                NewButtonColumn(SpecialColumnKeys.DeleteButton.ToString, "", ImageDeleteIndex)
            End If

            If AddButton Then
                NewButtonColumn(SpecialColumnKeys.AddButton.ToString, "", ImageAddIndex)
            End If

            Select Case GridStyle
                Case GridStyles.DefaultStyle
                    Me.DisplayLayout.Override.WrapHeaderText = DefaultableBoolean.True
                    Me.DisplayLayout.Override.AllowColMoving = AllowColMoving
                    Me.DisplayLayout.Override.ActiveRowAppearance.BackColor() = System.Drawing.Color.LightYellow
                    Me.DisplayLayout.Override.ActiveRowAppearance.ForeColor() = System.Drawing.SystemColors.WindowText
                    Me.DisplayLayout.Override.SelectTypeRow = SelectType.None

                ' In Maintenance style, a Default AllowColMoving becomes NotAllowed, and any
                ' explicit setting is kept. Row selectors are hidden and rows cannot be resized.
                ' Disabled cells use the control's back colour with normal text colour.
                Case GridStyles.[Maintenance]
                    Dim x As UltraGridOverride
                    x = Me.DisplayLayout.Override
                    If AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.Default Then
                        x.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
                    Else
                        x.AllowColMoving = AllowColMoving
                    End If
                    x.ColumnSizingArea = ColumnSizingArea.EntireColumn
                    x.BorderStyleCell = UIElementBorderStyle.Inset
                    x.BorderStyleRow = UIElementBorderStyle.None
                    x.RowSelectors = DefaultableBoolean.False
                    x.RowSizing = RowSizing.Fixed
                    x.CellAppearance.BackColorDisabled = BackColorValue()
                    x.CellAppearance.BackColorDisabled2 = BackColorValue()
                    x.CellAppearance.ForeColorDisabled = SystemColors.ControlText

                    x = Nothing

                Case Else

                    Me.DisplayLayout.Override.WrapHeaderText = DefaultableBoolean.True
                    Me.DisplayLayout.Override.ActiveRowAppearance.BackColor() = System.Drawing.Color.LightYellow
                    Me.DisplayLayout.Override.ActiveRowAppearance.ForeColor() = System.Drawing.SystemColors.WindowText
                    Me.DisplayLayout.Override.SelectTypeRow = SelectType.None

            End Select


        Catch ex As Exception

            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        Finally

            bolInLayout = False

        End Try

    End Sub

    ''' <summary>
    ''' Sets up each row as it is bound: fills the Selected checkbox column with a default, then
    ''' lets the business layer and SetGridRow handlers set untouched rows. It is skipped for Search
    ''' grids and during initialization, validation or form closing. With DontInitializeOnSave, it
    ''' is also skipped during a save unless an edit is also in progress.
    ''' </summary>
    Private Sub SuGrid_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles Me.InitializeRow

        ' Static, so it holds the row now being set up across nested calls. The e.Row.Update below
        ' can raise InitializeRow for the same row, and that nested call returns at once.
        Static rowInitializing As UltraGridRow

        If [DontInitializeOnSave] Then
            If Not Me.dcSuDataControl Is Nothing Then
                If Me.dcSuDataControl.InDataSaveEvents Then
                    If Not Me.SuDataControl.InDataEditEvents Then Exit Sub
                End If
            End If
        End If

        If Not [DontInitialize] And Not Me.[GridStyle] = GridStyles.Search And Not [Initializing] And Not bolInValidationEvents And Not ParentFormIsClosing() Then
            Dim rowLast As UltraGridRow

            ' Kept so the outer row is restored when a nested call for a different row finishes,
            ' whether it ends normally or by exception.
            rowLast = rowInitializing
            Try

                If Not rowInitializing Is Nothing AndAlso rowInitializing Is e.Row Then
                    Exit Sub
                End If

                rowInitializing = e.Row

                If SelectedCheckBox Then
                    ' Adds the Selected checkbox column the first time a row is initialized, if it
                    ' is missing.
                    If Not ColumnExists([SpecialColumnKeys].[Selected].ToString) Then
                        ColumnAdd([SpecialColumnKeys].[Selected].ToString, "Selected", False, Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox, GetType(Boolean), True, 0)
                    End If
                    ' A null Selected cell is set to 0 and committed at once, so the checkbox
                    ' starts unchecked instead of empty.
                    If e.Row.Cells([SpecialColumnKeys].[Selected].ToString).Value Is DBNull.Value Then
                        e.Row.Cells([SpecialColumnKeys].[Selected].ToString).Value = 0
                        e.Row.Update()
                    End If
                End If

                If Not mBusLayer Is Nothing Then
                    ' Only rows that are unchanged and were never activated are given
                    ' business-layer defaults. This keeps rows the user is working on from being
                    ' reset when they are initialized again.
                    If Not e.Row.DataChanged And Not e.Row.IsActiveRow And Not e.Row.Activated Then
                        mBusLayer.SetGridRow(Me, e.Row)
                        Dim sargs As New GridEventArgs(e.Row, Nothing, DataGroup, ButtonPressed.AddButton)
                        RaiseEvent SetGridRow(Me, sargs)
                    End If
                End If
                rowInitializing = rowLast
            Catch ex As Exception

                LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

            Finally

                rowInitializing = rowLast

            End Try

        End If

    End Sub

End Class
