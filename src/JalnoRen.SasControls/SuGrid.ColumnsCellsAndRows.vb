Option Compare Text

Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGridDocumentExport
Imports Infragistics.Documents.Excel

Partial Public Class SuGrid
    Inherits UltraGrid

#Region "Events"
#End Region

#Region "Public Methods"
    Public Function ColumnMerge(ByVal ColumnKey As String, ByVal MergedCellStyle As MergedCellStyle, ByVal MergedCellEvaluationType As MergedCellEvaluationType) As Boolean
        Dim ex As Exception

        Try
            If Not ColumnExists(ColumnKey) Then
                ' Return Nothing in a Boolean function gives False, so a missing column or a
                ' failed setting both report False.
                Return Nothing
            End If

            With Me.DisplayLayout.Bands(0).Columns(ColumnKey)
                .MergedCellStyle = MergedCellStyle
                .MergedCellEvaluationType = MergedCellEvaluationType
                .MergedCellContentArea = Infragistics.Win.UltraWinGrid.MergedCellContentArea.VisibleRect
                .MergedCellAppearance.TextVAlign = VAlign.Middle
            End With

            Return True

        Catch ex
            Return Nothing
        End Try
    End Function

    Public Function ColumnMerge(ByVal ColumnKey As String, ByVal MergedCellStyle As MergedCellStyle, ByVal MergedCellEvaluationType As MergedCellEvaluationType, ByVal ColumnToCheckBeforeMerging As String) As Boolean

        Try
            'Lets give the column the defaults for merge
            If Not ColumnMerge(ColumnKey, MergedCellStyle, MergedCellEvaluationType) Then
                'The column probably is not there
                Return Nothing
            End If

            ' With Option Compare Text, an empty or Nothing key fails this test, so no evaluator
            ' is set.
            If ColumnToCheckBeforeMerging > "" Then
                'Lets add the column that we will check for values before we do this merge
                Me.DisplayLayout.Bands(0).Columns(ColumnKey).MergedCellEvaluator = New MergedCellEvaluator(ColumnToCheckBeforeMerging)
            End If

            Return True

        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Sub ColumnsMerge(ByVal MergeCount As Integer)
        Dim strLastKey As String
        Dim intVisibleColumnFound As Integer
        Dim i As Integer
        Dim intColumn As Integer
        Dim intColumnIndex As Integer
        Dim ex As Exception

        Try
            'Make all the columns unmerged to start off
            For intColumn = 0 To Me.DisplayLayout.Bands(0).Columns.Count - 1
                With Me.DisplayLayout.Bands(0).Columns(intColumn)
                    If Not .Hidden Then
                        .MergedCellStyle = MergedCellStyle.Never
                        .MergedCellEvaluator = Nothing
                    End If
                End With
            Next

            strLastKey = ""
            intVisibleColumnFound = 0
            i = 0
            'Loop thru the number of columns that we should merge
            Do While i < MergeCount
                'Get the column index from the visiblepositions
                intColumnIndex = ColumnIndex(intVisibleColumnFound, 0)
                ' A negative index ends the loop, so fewer than MergeCount columns may be merged.
                If intColumnIndex < 0 Then
                    'This should not happen
                    Exit Do
                End If
                With Me.DisplayLayout.Bands(0).Columns(intColumnIndex)
                    If Not .Hidden Then
                        .SortIndicator = SortIndicator.Ascending
                        'Merge the cell with what is above it and only shows the below if it is different
                        ColumnMerge(.Key, MergedCellStyle.Always, MergedCellEvaluationType.MergeSameText, strLastKey)
                        'Remember who the last one is
                        strLastKey = .Key
                        'There is 1 less to link
                        i = i + 1
                    End If
                End With
                'Look for the next visible column
                intVisibleColumnFound = intVisibleColumnFound + 1
            Loop

        Catch ex
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Public Function ColumnShrinkToHeader(ByVal columnkey As String, ByVal BandIndex As Integer) As Boolean
        Dim ex As Exception

        If Not ColumnExists(columnkey, BandIndex) Then
            Return Nothing
        End If

        Try
            With Me.DisplayLayout.Bands(BandIndex).Columns(columnkey)
                ' The caption is padded with AdditionalBufferCharacters "o" characters before
                ' measuring, so the column gets some room past the text.
                Dim size As SizeF = EVDEREL.EVDERELMisc.MeasureString(.Header.Caption & "".PadRight(AdditionalBufferCharacters(), "o"c), Me.Font)
                ' A caption with no space is sized by its measured width; captions with spaces go
                ' through HeaderWidth.
                If Not .Header.Caption.Contains(" ") Then
                    .Width = CInt(size.Width)
                Else
                    .Width = EVDEREL.EVDERELMisc.HeaderWidth(.Header.Caption, AdditionalBufferCharacters(), Me.Font)
                End If
            End With

            Return True

        Catch ex
            Return Nothing
        End Try
    End Function

    Public Function ColumnWidth(ByVal ColumnKey As String, ByVal Width As Integer, ByVal BandIndex As Integer) As Boolean
        Dim ex As Exception

        If Not ColumnExists(ColumnKey, BandIndex) Then
            Return Nothing
        End If
        Try
            With Me.DisplayLayout.Bands(BandIndex).Columns(ColumnKey)
                ' Only widens: a column already 80 wide asked for 60 stays at 80.
                If .Width < Width Then
                    .Width = Width
                End If
            End With

            Return True

        Catch ex
            Return Nothing
        End Try
    End Function

    Public Function ColumnLength(ByVal ColumnKey As String, ByVal MaxLength As Integer, Optional ByVal MinWidth As Integer = 0) As Boolean
        Return ColumnLength(ColumnKey, MaxLength, MinWidth, 0)
    End Function

    Public Function ColumnLength(ByVal ColumnKey As String, ByVal MaxLength As Integer, ByVal MinWidth As Integer, ByVal BandIndex As Integer) As Boolean
        Dim ex As Exception

        If Not ColumnExists(ColumnKey, BandIndex) Then
            Return Nothing
        End If

        Try
            With Me.DisplayLayout.Bands(BandIndex).Columns(ColumnKey)
                ' A MaxLength of zero or less leaves the current limit unchanged. MinWidth is
                ' always applied.
                If MaxLength > 0 Then
                    .MaxLength = MaxLength
                End If
                .MinWidth = MinWidth
            End With

            Return True

        Catch ex
            Return Nothing
        End Try
    End Function

    Public Function ColumnSortIndicator(ByVal ColumnKey As String, ByVal SortIndicator As SortIndicator) As Boolean
        Return ColumnSortIndicator(ColumnKey, SortIndicator, 0)
    End Function

    Public Function ColumnSortIndicator(ByVal ColumnKey As String, ByVal SortIndicator As SortIndicator, ByVal BandIndex As Integer) As Boolean
        Dim ex As Exception

        If Not ColumnExists(ColumnKey, BandIndex) Then
            Return Nothing
        End If

        Try
            Me.DisplayLayout.Bands(BandIndex).Columns(ColumnKey).SortIndicator = SortIndicator
            Return True

        Catch ex
            Return Nothing
        End Try
    End Function

    Public Function ColumnStyle(ByVal ColumnKey As String, ByVal Style As ColumnStyle) As Boolean
        Return ColumnStyle(ColumnKey, Style, 0)
    End Function

    Public Function ColumnStyle(ByVal ColumnKey As String, ByVal Style As ColumnStyle, ByVal BandIndex As Integer) As Boolean
        Dim ex As Exception

        If Not ColumnExists(ColumnKey, BandIndex) Then
            Return Nothing
        End If
        Try
            With Me.DisplayLayout.Bands(BandIndex).Columns(ColumnKey)
                'Set the column style
                .Style = Style

                ' The cell button is forced always visible only in Maintenance grids.
                If GridStyle = GridStyles.Maintenance And Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Button Then
                    'Always show the button
                    .ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
                End If

            End With

            Return True

        Catch ex
            Return Nothing
        End Try
    End Function

    Public Function ColumnStyle(ByVal ColumnKey As String, ByVal Style As ColumnStyle, ByVal BandIndex As Integer, ByVal ButtonDisplayStyle As Infragistics.Win.UltraWinGrid.ButtonDisplayStyle, ByVal ImageIndex As Integer) As Boolean
        Dim ex As Exception

        If Not ColumnExists(ColumnKey, BandIndex) Then
            Return Nothing
        End If
        Try
            With Me.DisplayLayout.Bands(BandIndex).Columns(ColumnKey)
                'Set the column style
                .Style = Style
                .ButtonDisplayStyle = ButtonDisplayStyle

                'Get the image
                .CellButtonAppearance.Image = GetImage(ColumnKey, ImageIndex)

            End With

            Return True

        Catch ex
            Return Nothing
        End Try
    End Function

    Public Function ColumnValidateMaskGet(ByVal ColumnKey As String) As String
        If colColumns.ContainsKey(ColumnKey) Then
            Return colColumns(ColumnKey).ValidateMask
        Else
            ' Columns without a stored mask report an empty string.
            Return ""
        End If
    End Function

    Public Sub ColumnValidateMaskSet(ByVal ColumnKey As String, ByVal ValidateMask As String)
        Dim ex As Exception

        ' An empty key is ignored. An entry is created for a column the first time a mask is set.
        If ColumnKey = "" Then
            Exit Sub
        End If

        Try
            'Is this column already in?
            If Not colColumns.ContainsKey(ColumnKey) Then
                'No, Add the column to the columns collection
                colColumns.Add(ColumnKey, New Columns(ColumnKey))
            End If
            'Update the validate mask of the column
            colColumns(ColumnKey).ValidateMask = ValidateMask

        Catch ex
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Public Function ColumnValueList(ByVal ColumnKey As String, ByVal ValueList As ValueList) As Boolean
        Return ColumnValueList(ColumnKey, ValueList, 0)
    End Function

    Public Function ColumnValueList(ByVal ColumnKey As String, ByVal ValueList As ValueList, ByVal BandIndex As Integer) As Boolean
        Dim ex As Exception

        If Not ColumnExists(ColumnKey, BandIndex) Then
            Return Nothing
        End If

        Try
            With Me.DisplayLayout.Bands(BandIndex).Columns(ColumnKey)
                'Set the values
                .ValueList = ValueList
                ' Setting a value list also unhides the column and makes it a drop-down list
                ' before auto-complete is applied.
                .Hidden = False
                .Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList
            End With

            'Set the autocomplete tag
            ColumnAutoCompleteMode(BandIndex, ColumnKey)

            Return True

        Catch ex
            Return Nothing
        End Try
    End Function

    Public Sub ColumnVisiblePositionSet(ByVal ColumnKey As String, ByVal VisiblePosition As Integer)
        ColumnVisiblePositionSet(ColumnKey, VisiblePosition, 0)
    End Sub

    Public Sub ColumnVisiblePositionSet(ByVal ColumnKey As String, ByVal VisiblePosition As Integer, Optional ByVal BandIndex As Integer = 0)
        If ColumnExists(ColumnKey, BandIndex) Then
            ' Setting a position also unhides the column.
            Me.DisplayLayout.Bands(BandIndex).Columns(ColumnKey).Hidden = False
            Me.DisplayLayout.Bands(BandIndex).Columns(ColumnKey).Header.VisiblePosition = VisiblePosition
        End If
    End Sub

    Public Function ColumnVisiblePositionGet(ByVal ColumnKey As String) As Integer
        Return ColumnVisiblePositionGet(ColumnKey, 0)
    End Function

    Public Function ColumnVisiblePositionGet(ByVal ColumnKey As String, ByVal BandIndex As Integer) As Integer
        If ColumnExists(ColumnKey, BandIndex) Then
            Return Me.DisplayLayout.Bands(BandIndex).Columns(ColumnKey).Header.VisiblePosition
        Else
            ' -1 means the column is not in that band.
            Return -1
        End If
    End Function

    Public Sub ExtendLastColumn()
        Me.DisplayLayout.AutoFitStyle = AutoFitStyle.ExtendLastColumn
    End Sub

    Public Sub CellSetValue(ByVal Row As UltraGridRow, ByVal ColumnKey As String, ByVal CellValue As Object)
        Dim ex As Exception

        Try
            ' Keys the row does not have are skipped rather than raising an error.
            If Row.Cells.IndexOf(ColumnKey) >= 0 Then
                Row.Cells(ColumnKey).SetValue(CellValue, True)
                CellAfterEditResize(Row.Cells(ColumnKey))
            End If

        Catch ex
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Public Sub CellSetValue(ByVal Cell As UltraGridCell, ByVal CellValue As Object)
        Dim ex As Exception

        Try
            Cell.SetValue(CellValue, True)
            CellAfterEditResize(Cell)

        Catch ex
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Public Sub CellAfterEditResize(ByVal Cell As UltraGridCell)
        Try
            'Remember the width that the string requires
            Dim minsize As SizeF = EVDEREL.EVDERELMisc.MeasureString(Cell.Text, Me.Font, 2)
            'Is this wider then the column
            If Cell.Column.Width < minsize.Width Then
                ' A limit of 0 means no character limit. Longer text is capped at
                ' AutoResizeMaxCharacters times the font size; for example, 40 characters at 8.25
                ' points gives 330.
                If Cell.Text.Length < AutoResizeMaxCharacters OrElse AutoResizeMaxCharacters = 0 Then
                    'Change the width of the column to exactly what this text requires
                    Cell.Column.Width = EVDEREL.EVDERELNumbers.IntegerValue(minsize.Width)
                ElseIf (Cell.Column.Width < (AutoResizeMaxCharacters * Me.Font.Size)) Then
                    'We need to cut this column off at the MaxResize value
                    Cell.Column.Width = CInt(AutoResizeMaxCharacters * Me.Font.Size)
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    Public Function GetBeforeEnterExitModeValue(ByVal Cell As UltraGridCell) As Object
        Try
            If cellBeforeEnterExitMode Is Cell Then
                Return objBeforeEnterEditModeValue
            Else
                Return Cell.OriginalValue
            End If
        Catch ex As Exception
            'An error should not happen
        End Try
        Return Nothing
    End Function

    Public Function CellValueHasChanged(ByVal Cell As UltraGridCell) As Boolean
        Dim objBefore As Object
        Try
            'Lets get the value originally in the cell
            If Cell Is cellBeforeEnterExitMode Then
                objBefore = objBeforeEnterEditModeValue
            Else
                objBefore = Cell.OriginalValue
            End If

            'Lets see if this current value is the same as last called on
            If objBefore Is Nothing And Cell.Value Is Nothing Then
                'The were both nothing and that is correct
                Return Nothing
            ElseIf objBefore Is Nothing And Not Cell.Value Is Nothing Then
                Return True
            ElseIf Not objBefore Is Nothing And Cell.Value Is Nothing Then
                Return True
            ElseIf objBefore Is DBNull.Value And Cell.Value Is DBNull.Value Then
                Return Nothing
            ElseIf objBefore Is DBNull.Value And Not Cell.Value Is DBNull.Value Then
                Return True
            ElseIf Not objBefore Is DBNull.Value And Cell.Value Is DBNull.Value Then
                Return True
            End If

            ' Option Compare Text makes this Select Case ignore case. The String comparison below
            ' is ordinal, so "abc" changed to "ABC" counts as changed.
            Select Case Cell.Column.DataType.Name
                Case = "Boolean"
                    Return Not EVDEREL.EVDERELMisc.ToBoolean(objBefore) = EVDEREL.EVDERELMisc.ToBoolean(Cell.Value)
                Case "DateTime", "Date"
                    Return EVDEREL.EVDERELDates.DateCompare(objBefore, Cell.Value) <> 0
                Case = "String"
                    Return String.CompareOrdinal(EVDEREL.EVDERELStrings.ToString(objBefore), EVDEREL.EVDERELStrings.ToString(Cell.Value)) <> 0
                Case Else
                    Return EVDEREL.EVDERELNumbers.DecimalValue(objBefore) <> EVDEREL.EVDERELNumbers.DecimalValue(Cell.Value)
            End Select

        Catch ex As Exception
            'Somehow this cell does not have a original valuye
            Return True
        End Try

    End Function

    Public Sub CellActivation(ByVal row As UltraGridRow, ByVal ColumnKey As String, ByVal Activation As Activation)
        Dim ex As Exception


        Try
            If ColumnExists(ColumnKey, row.Band.Index) Then
                row.Cells(ColumnKey).Activation = Activation
            End If

        Catch ex
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub SuGrid_BeforeCellListDropDown(ByVal sender As Object, ByVal e As CancelableCellEventArgs) Handles Me.BeforeCellListDropDown
        Dim ex As Exception

        Try
            'The Infragistics grid may add a null value to the date column during edit mode and then put invalid dates into the grid.
            'Test with the is date command and if there is a date out of range then convert it to null
            If e.Cell Is Nothing Then
                Exit Sub
            End If

            If e.Cell.Column.DataType Is GetType(DateTime) Then
                'try to find out if this value is not past the min and max dates because if so the infragistics grid will crash
                Dim strValue As String = e.Cell.Text.Replace("_", "")

                ' Text that is not a date but sits over a DBNull value still reaches CDate. If
                ' CDate throws, the catch below leaves the cell as it is.
                If EVDEREL.EVDERELDates.IsDate(strValue) OrElse (strValue > "" AndAlso e.Cell.Value Is DBNull.Value) Then
                    ' A date outside the system minimum and maximum is cleared to DBNull before
                    ' the list drops down.
                    If CDate(strValue) < NortaNix.SystemSettings.MinimumDate Or CDate(strValue) > NortaNix.SystemSettings.MaximumDate Then
                        e.Cell.Value = DBNull.Value
                    End If
                End If

            End If

        Catch ex
            'not much to do
        End Try

    End Sub

    Public Sub HeaderMessage(ByVal Message As String, ByVal ShowErrorIcon As Boolean)
        Dim ex As Exception

        Try
            Dim band As UltraGridBand = Me.DisplayLayout.Bands(0)
            ' An empty message with the header already hidden returns early, so the icon is left
            ' unchanged.
            If Message = "" And Not band.HeaderVisible Then
                Exit Sub
            End If
            If Message = "" Then
                band.HeaderVisible = False
            Else
                band.HeaderVisible = True
                band.Header.Caption = Message
            End If
            If ShowErrorIcon Then
                band.Header.Appearance.Image = GetImage("", intImageErrorIndex)
            Else
                band.Header.Appearance.Image = -1
            End If
            band = Nothing

        Catch ex
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Public Function ActiveCellRow() As Integer
        Try
            Return ActiveCell.Row.Index

        Catch
            ' -1 when there is no active cell.
            Return -1
        End Try
    End Function

    Public Overloads Sub DeleteAllRows(ByVal IgnoreFilteredOut As Boolean)
        Dim ex As Exception
        Dim i As Integer
        Dim row As UltraGridRow

        If Not IgnoreFilteredOut Then
            DeleteAllRows()
            Exit Sub
        End If

        ' DoValidate is turned off while deleting and restored in Finally, even if a delete
        ' throws.
        Dim bolDoValidate As Boolean = DoValidate

        Try
            DoValidate = False

            ' Walking from the last row back keeps the indexes of rows not yet visited unchanged
            ' as rows are deleted. Rows that are filtered out are kept.
            For i = Rows.Count - 1 To 0 Step -1
                'Get the row
                row = Rows(i)
                'Is this row filtered out?
                If Not row.IsFilteredOut Then
                    row.Delete(False)
                End If
            Next
        Catch ex
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            DoValidate = bolDoValidate
        End Try
    End Sub

    Public Overloads Sub DeleteAllRows()
        Dim ex As Exception
        Dim bolDoValidate As Boolean = DoValidate

        Try
            DoValidate = False
            ' Always deleting the first row avoids index shifts. An exception ends the loop
            ' through the catch.
            Do Until Rows.Count = 0
                Rows(0).Delete(False)
            Loop
        Catch ex
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            DoValidate = bolDoValidate
        End Try
    End Sub

    ''' <summary>
    ''' Expected to be called by DataErrorEvent
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RowUpdate()
        If Not Me.ActiveRow Is Nothing Then
            RowUpdate(ActiveRow)
        End If
    End Sub

    ''' <summary>
    ''' Expected to be called from DataErrorEvent
    ''' </summary>
    ''' <param name="GridRow"></param>
    ''' <remarks></remarks>
    Public Sub RowUpdate(ByVal GridRow As UltraGridRow)
        Try
            GridRow.Update()
        Catch ex As Exception
            ' A failed update marks the row as an invalid format and, when a data control is
            ' attached, flags this grid's data as invalid.
            GridRow.Tag = ValidationCodes.InvalidFormat
            If Not SuDataControl Is Nothing Then
                SuDataControl.DataValid(Me) = False
            End If
        End Try
    End Sub

    Public Function SelectedRow() As UltraGridRow
        Dim ex As Exception

        Try
            'Get the selected row
            If Not Me.ActiveCell Is Nothing Then
                Return Me.ActiveCell.Row
            ElseIf Not Me.ActiveRow Is Nothing Then
                If Me.ActiveRow.Selected Then
                    Return Me.ActiveRow
                End If
            End If
        Catch ex
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

        Return Nothing
    End Function

    Public Function InvalidRow() As UltraGridRow
        Dim ex As Exception
        Dim row As UltraGridRow

        Try
            For Each row In Rows
                ' Returns the first row tagged InvalidEdit. Any error while scanning gives
                ' Nothing.
                If CType(row.Tag, ValidationCodes) = ValidationCodes.InvalidEdit Then
                    Return row
                End If
            Next
        Catch ex
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Expected to be executed after DataValidated event
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ValidateControl() As Boolean Implements ISasControls.ValidateControl
        'This sub is called from the base class of validate control. This should only be called if doval=true
        Dim ex As Exception

        Try
            ' Cleared at the start so the check after the row update shows whether that validation
            ' ran during this call.
            bolDidAfterExitEditModeValidation = False

            ' With no editing, validation turned off or no active cell, pending edits are
            ' committed where possible and the result is True without any cell validation.
            If Me.Editable = GridEditOptions.NoEdit Or Not DoValidate Or ActiveCell Is Nothing Then
                'This could be a AutoSearch Or auto lookup from a parent. If there is a active cell then just commit that cell
                If Not ActiveCell Is Nothing AndAlso ActiveCell.IsInEditMode Then
                    ActiveCell.Row.Update()
                ElseIf Not ActiveRow Is Nothing Then
                    'try to update the row
                    Try
                        ActiveRow.Update()
                    Catch
                    End Try
                End If
                Return True
            End If

            'If this is a drag and drop row sort or something similar then the row update was already handled
            If Not Me.ActiveRow Is Nothing Then
                ' ActiveCell cannot be Nothing here, because the guard above returns when it is.
                ' Rows still in InitializeRow are not updated from here.
                If Not ActiveCell.IsInEditMode AndAlso Not Me.ActiveRow.InInitializeRowEvent Then
                    Try
                        ActiveRow.Update()
                    Catch
                    End Try
                End If
            End If

            'Commit the current cell if we can
            If ActiveCell.IsInEditMode Then
                PerformAction(UltraGridAction.ExitEditMode, False, False)
                'Lets see if we need to close the drop down (Why this one does not close automatically like the ExitEditMode does I do not know) 
                If (Not ActiveCell.ValueListResolved Is Nothing) AndAlso ActiveCell.ValueListResolved.IsDroppedDown Then
                    PerformAction(UltraGridAction.CloseDropdown, False, False)
                End If

                'Lets validate the row now
                Dim args As New GridEventArgs(ActiveCell.Row, ActiveCell, DataGroup, ButtonPressed.Validated)
                Try
                    ' Resetting the tag makes the row update run the cell's validation again
                    ' instead of reusing an earlier result.
                    ActiveCell.Tag = ValidationCodes.Unknown
                    'Lets force the update code to work again in the cell and update the entire row
                    ActiveRow.Update()

                Catch ex
                    'Assume that their was a partial validation in the cell level that caused this to not verify and we need to check each cell to show the user all of the issues
                    ValidateEachColumn(Me.ActiveRow)
                End Try

                If Not bolDidAfterExitEditModeValidation Then
                    'Lets force this to run and fix it
                    AfterExitEditModeValidation(ActiveCell)
                Else
                    'Lets fire a cell validated event
                    RaiseEvent CellValidated(Me, args)
                End If
            End If

            Return True

        Catch ex
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Function
#End Region

#Region "Private Methods"
    Private Sub ValidationCellChanged(ByVal cell As UltraGridCell, ByVal OnlyIfReverted As Boolean)
        If cell Is Nothing Then
            Exit Sub
        End If
        ' A reverted cell loses its error image. When OnlyIfReverted is True, only reverted cells
        ' are marked Changed; otherwise every cell is marked Changed.
        If ValidationCode(cell) = ValidationCodes.Reverted Then
            cell.Appearance.Image = Nothing
            If OnlyIfReverted Then
                cell.Tag = ValidationCodes.Changed
            End If
        End If
        If Not OnlyIfReverted Then
            cell.Tag = ValidationCodes.Changed
        End If
    End Sub

    Private Sub ValidateEachColumn(ByVal Row As UltraGridRow)
        Dim Cell As UltraGridCell

        'This is expected to to a complete validation of the row. So we are going to try and seee if each cell is incorrect and if so then dissplay why
        For Each Cell In Row.Cells
            'try to commit the various columns
            If Cell.IsInEditMode Then
                ' Cells still in edit mode are cancelled, so the row update below checks the
                ' stored values and tags the row if they fail.
                Cell.CancelUpdate()
            End If
        Next

        RowUpdate(Row)

    End Sub

#End Region
End Class
