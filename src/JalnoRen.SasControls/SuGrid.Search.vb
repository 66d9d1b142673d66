' Handles clicks on the grid's button cells, and offers row lookups by number, flag, text or bound
' DataRow, plus type-ahead search in a column. SearchScreen turns a clicked cell into a
' ButtonClicked event, chosen by the column's image or special key. For search cells it runs the
' business layer's search screen, stores the returned DataView back on the column, and then either
' raises SearchReturned or hands the chosen row to SuDataControl. The SearchGrid overloads walk
' the top-level rows and recurse into group-by rows through the matching SearchChildBand
' overloads, returning the first match or Nothing. SearchGridPartial keeps its column, typed
' prefix and last keystroke time in Static locals, so successive calls extend one prefix. Option
' Compare Text makes the = and Select Case string comparisons here case-insensitive.
Option Compare Text

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.Interfaces
Imports NortaNix
Imports EVDEREL

Partial Public Class SuGrid
    Inherits UltraGrid
    Implements ISasControls

    ''' <summary>
    ''' The calendar, edit and go columns are recognised by their image index, and the delete and
    ''' add columns by their key; any other cell runs a search. bolSearching is True for the whole
    ''' call and is cleared in Finally. bolParentFormAlreadyFlaggedAsbusy starts True, so Finally
    ''' clears the parent form's busy flag only when this call set it. That happens only on the
    ''' search path, when a business layer is present.
    ''' </summary>
    Private Sub SearchScreen(ByVal Cell As UltraGridCell)
        Dim bolParentFormAlreadyFlaggedAsbusy As Boolean = True
        Try
            bolSearching = True
            Dim evGrid As GridEventArgs
            If GetImageIndex(Cell.Column.Key) = ImageCalendarIndex Then
                evGrid = New GridEventArgs(Cell.Row, Cell, DataGroup, ButtonPressed.CalendarSearch)
                RaiseEvent ButtonClicked(Me, evGrid)
                ' SearchPerform is read after the event has been raised, so the calendar opens
                ' only if it is True at that point.
                If SearchPerform = True Then
                    Cell.Activate()
                    CalendarShow(Cell)
                End If
            ElseIf GetImageIndex(Cell.Column.Key) = ImageEditIndex Then
                evGrid = New GridEventArgs(Cell.Row, Cell, strDataGroup, ButtonPressed.EditButton)
                RaiseEvent ButtonClicked(Me, evGrid)
                ' The row is deselected only after the handler returns, so a handler that reads
                ' the selection still sees this row selected.
                Cell.Row.Selected = False
            ElseIf GetImageIndex(Cell.Column.Key) = ImageGoIndex Then
                evGrid = New GridEventArgs(Cell.Row, Cell, strDataGroup, ButtonPressed.GoButton)
                RaiseEvent ButtonClicked(Me, evGrid)
                Cell.Row.Selected = False
            ElseIf Cell.Column.Key = SpecialColumnKeys.DeleteButton.ToString Then
                ' With bolDeleteExecute False the grid removes nothing; the handler receives
                ' Delete and must do the delete itself.
                If bolDeleteExecute = False Then
                    Dim evRowDelete As New GridEventArgs(Cell.Row, Cell, DataGroup, ButtonPressed.Delete)
                    RaiseEvent ButtonClicked(Me, evRowDelete)
                    Exit Sub
                Else
                    ' Confirmation comes from a plain Yes/No box when there is no business layer.
                    ' Otherwise it comes from BusLayer.DeleteQuestion, where an ErrorNumber of 0
                    ' counts as a yes.
                    Dim bolIsDeleted As Boolean = False
                    If BusLayer Is Nothing Then
                        bolIsDeleted = (MessageBox.Show("Delete this row?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes)
                    Else
                        Dim udResult As UpdateResults
                        udResult = BusLayer.DeleteQuestion(SasForm, Me, Nothing)
                        bolIsDeleted = (udResult.ErrorNumber = 0)
                    End If
                    If bolIsDeleted = True Then
                        ' The event args are built before the row is removed, so the RowDelete
                        ' handler still gets references to the deleted row and cell.
                        Dim evGridContext As New GridEventArgs(Cell.Row, Cell, DataGroup, ButtonPressed.RowDelete)
                        ' An add row is only a pending insert, so cancelling its update discards
                        ' it and does not mark the data as changed. A real row is deleted with
                        ' Delete(False), which skips the grid's own prompt because the user has
                        ' already confirmed.
                        If Cell.Row.IsAddRow Then
                            Cell.Row.CancelUpdate()
                        Else
                            Cell.Row.Delete(False)
                            ' Once the last row is gone, the active scroll region is moved back to
                            ' the top.
                            If Me.Rows.Count = 0 Then
                                Me.ActiveRowScrollRegion.Scroll(RowScrollAction.Top)
                            End If
                            ' Only a real deletion marks the grid's data as changed; discarding an
                            ' add row does not.
                            DataIsChanged(True) = True
                        End If
                        RaiseEvent ButtonClicked(Me, evGridContext)
                    End If
                End If
            ElseIf Cell.Column.Key = SpecialColumnKeys.AddButton.ToString Then
                Dim evAddButton As New GridEventArgs(Cell.Row, Cell, strDataGroup, ButtonPressed.AddButton)
                RaiseEvent ButtonClicked(Me, evAddButton)
                Cell.Row.Selected = False
            Else
                ' Any column not matched above is treated as a search cell. A handler that sets
                ' Cancel ends the call before the business layer is reached.
                Dim ea As New GridEventArgs(Cell.Row, Cell, strDataGroup, ButtonPressed.SearchButton)
                RaiseEvent ButtonClicked(Me, ea)
                If ea.Cancel Then Exit Sub
                If SearchPerform = True Then
                    If BusLayer IsNot Nothing Then
                        ' The form's busy state is read before it is set. If the form was already
                        ' busy, Finally leaves it busy.
                        bolParentFormAlreadyFlaggedAsbusy = ParentFormIsBusy()
                        ParentFormBusy(True)
                        Dim dvwReturned As DataView = Nothing
                        ' The view given to the search screen comes from the cell's suGridDropDown
                        ' when its value list is one. Otherwise it is the view stored for this
                        ' column.
                        If Cell.ValueListResolved IsNot Nothing Then
                            If TypeOf Cell.ValueListResolved Is suGridDropDown Then
                                dvwReturned = CType(Cell.ValueListResolved, suGridDropDown).SearchDataView
                            Else
                                dvwReturned = ColumnDataViewGet(Cell.Column.Key)
                            End If
                        Else
                            dvwReturned = ColumnDataViewGet(Cell.Column.Key)
                        End If
                        Dim drwReturned As DataRow = Nothing
                        ' If dvwReturned is not Nothing after the call, it is stored as the
                        ' column's view. The return value decides what follows. SelectIsNew only
                        ' activates the cell. SelectedRowEdit and SelectNew pass drwReturned to
                        ' SuDataControl.SearchField and never raise SearchReturned. SelectSelected
                        ' falls through to raise SearchReturned, and any other value ends the call
                        ' quietly.
                        Dim eSelection As SearchSelection = mBusLayer.SearchScreen(Me, Cell, dvwReturned, drwReturned)
                        If dvwReturned IsNot Nothing Then
                            ColumnDataViewSet(Cell.Column.Key, dvwReturned)
                        End If
                        Select Case eSelection
                            Case SearchSelection.SelectIsNew
                                Cell.Activate()
                                Exit Sub
                            Case SearchSelection.SelectedRowEdit
                                If SuDataControl Is Nothing Then Exit Sub
                                SuDataControl.SearchField(SearchSelection.SelectedRowEdit, drwReturned, Me, Cell)
                                Exit Sub
                            Case SearchSelection.SelectNew
                                If SuDataControl Is Nothing Then Exit Sub
                                SuDataControl.SearchField(SearchSelection.SelectNew, drwReturned, Me, Cell)
                                Exit Sub
                            ' This case is empty on purpose, so that SelectSelected does not reach
                            ' Case Else and goes on to raise SearchReturned.
                            Case SearchSelection.SelectSelected
                            Case Else
                                Exit Sub
                        End Select
                        ' The same event args object is reused with Operation switched, so
                        ' handlers of ButtonClicked and SearchReturned receive one instance.
                        ea.Operation = ButtonPressed.SearchSelected
                        RaiseEvent SearchReturned(Me, ea)
                    Else
                        Exit Sub
                    End If
                    ' This point is reached only after a SelectSelected result.
                    Cell.Activate()
                End If
            End If
        Catch ex As Exception
            ' Exceptions are logged and swallowed. Finally still resets bolSearching and the busy
            ' flag.
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            bolSearching = False
            If bolParentFormAlreadyFlaggedAsbusy = False Then ParentFormBusy(False)
        End Try
    End Sub

    ''' <summary>
    ''' Takes a row returned for a cell and applies it. The method makes the cell active, refreshes
    ''' its drop-down data, passes the row to the business layer's three-argument SearchScreen, and
    ''' then raises SearchReturned with SearchSelected. It does nothing when no business layer is
    ''' set.
    ''' </summary>
    Public Sub SearchMaintenanceReturned( _
ByVal cell As UltraGridCell, ByVal ReturnedDataRow As DataRow)
        If BusLayer Is Nothing Then Exit Sub
        ActiveCell = cell
        DropDownDataViewRefresh(cell)
        mBusLayer.SearchScreen(Me, cell, ReturnedDataRow)
        Dim ea As New GridEventArgs(cell.Row, cell, DataGroup, ButtonPressed.SearchSelected)
        RaiseEvent SearchReturned(Me, ea)
    End Sub

    ''' <summary>
    ''' Scans every non-group-by row from GetAllNonGroupByRows in order. It returns the first row
    ''' whose value in ColumnKey parses to SearchIndex, or Nothing. Any exception during the scan
    ''' also gives Nothing.
    ''' </summary>
    Public Function LinqSearch(ByVal ColumnKey As String, ByVal SearchIndex As Long) As UltraGridRow
        Dim foundRow As UltraGridRow = Nothing
        Try
            ' A cell that does not parse as a number is treated as not matching, and the search
            ' goes on to later rows.
            foundRow = Me.Rows.GetAllNonGroupByRows.OfType(Of UltraGridRow).ToList.Find(Function(row1) CellValueEquals(row1.GetCellValue(ColumnKey), SearchIndex))
        Catch ex As Exception
        End Try
        Return foundRow
    End Function

    ''' <summary>
    ''' This overload runs the same scan. SearchIndex widens to Long for CellValueEquals, so 42
    ''' matches a cell holding the Integer 42 or the text "42".
    ''' </summary>
    Public Function LinqSearch(ByVal ColumnKey As String, ByVal SearchIndex As Integer) As UltraGridRow
        Dim foundRow As UltraGridRow = Nothing
        Try
            foundRow = Me.Rows.GetAllNonGroupByRows.OfType(Of UltraGridRow).ToList.Find(Function(row1) CellValueEquals(row1.GetCellValue(ColumnKey), SearchIndex))
        Catch ex As Exception
        End Try
        Return foundRow
    End Function

    ''' <summary>
    ''' Compares through the value's text. For example, a cell holding 7 gives "7", which parses to
    ''' 7 and equals Search 7. "7.0", "abc" and DBNull's empty text fail to parse and give False.
    ''' </summary>
    Private Shared Function CellValueEquals(ByVal Value As Object, ByVal Search As Long) As Boolean
        Dim lngValue As Long
        Return Value IsNot Nothing AndAlso Long.TryParse(Value.ToString, lngValue) AndAlso lngValue = Search
    End Function

    ''' <summary>
    ''' Prefix match on each row's displayed text in the given column. String.StartsWith does not
    ''' follow Option Compare Text, so the match is case-sensitive and uses the current culture. An
    ''' empty SearchText matches the first row.
    ''' </summary>
    Public Function LinqSearchPartial(ByVal ColumnIndex As Integer, ByVal SearchText As String) As UltraGridRow
        Dim foundRow As UltraGridRow = Nothing
        Try
            foundRow = Me.Rows.GetAllNonGroupByRows.OfType(Of UltraGridRow).ToList.Find(Function(row1) row1.GetCellText(ColumnIndex).StartsWith(SearchText))
        Catch ex As Exception
        End Try
        Return foundRow
    End Function

    ''' <summary>
    ''' The key is resolved with ColumnIndex, and the index overload returns Nothing for a negative
    ''' result. Calling SearchGrid(key) with no other arguments binds to the one-parameter overload
    ''' further down, which searches for True, not for 0.
    ''' </summary>
    Public Function SearchGrid(ByVal ColumnKey As String, Optional ByVal SkipRow As Integer = -1, Optional ByVal Search As Integer = 0) As UltraGridRow
        Return SearchGrid(Me.ColumnIndex(ColumnKey) _
            , SkipRow, CLng(Search))
    End Function

    Public Function SearchGrid(ByVal ColumnKey As String, Optional ByVal SkipRow As Integer = -1, Optional ByVal Search As Long = 0) As UltraGridRow
        Return SearchGrid(Me.ColumnIndex(ColumnKey) _
            , SkipRow, Search)
    End Function

    ''' <summary>
    ''' Only the top-level Rows collection is walked. SkipRow is compared with each row's Index, so
    ''' -1 excludes nothing, and SkipRow has no effect on rows found under a group-by row. A plain
    ''' row matches when EVDERELNumbers.LongValue of its cell equals Search. The first match is
    ''' returned, and any exception ends the search with Nothing.
    ''' </summary>
    Public Function SearchGrid(ByVal ColumnIndex As Integer, ByVal SkipRow As Integer, ByVal Search As Long) As UltraGridRow
        Try
            If ColumnIndex < 0 Then Return Nothing
            For Each UR As UltraGridRow In Me.Rows
                If UR.Index = SkipRow Then Continue For
                If UR.IsGroupByRow Then
                    ' A group-by row holds no data of its own, so its child bands are searched
                    ' instead. A miss there moves on to the next top-level row.
                    Dim FoundRow As UltraGridRow = SearchChildBand(UR, ColumnIndex, Search)
                    If FoundRow Is Nothing Then
                        Continue For
                    Else
                        Return FoundRow
                    End If
                Else
                    If EVDERELNumbers.LongValue(UR.Cells(ColumnIndex).Value) = Search Then Return UR
                End If
            Next
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Depth-first over every child band of Row. Nested group-by rows recurse, and other rows are
    ''' compared the same way as in SearchGrid. Continue For here moves to the next YY.
    ''' </summary>
    Private Function SearchChildBand(ByVal Row As UltraGridRow _
                                     , ByVal ColumnIndex As Integer, ByVal Search As Long) As UltraGridRow
        Try
            If ColumnIndex < 0 Then Return Nothing
            For Each SibBand As UltraGridChildBand In Row.ChildBands
                For YY As Integer = 0 To SibBand.Rows.Count - 1
                    If SibBand.Rows(YY).IsGroupByRow Then
                        Dim FoundRow As UltraGridRow = SearchChildBand(SibBand.Rows(YY), ColumnIndex, Search)
                        If FoundRow Is Nothing Then
                            Continue For
                        Else
                            Return FoundRow
                        End If
                    Else
                        If EVDERELNumbers.LongValue(SibBand.Rows(YY).Cells(ColumnIndex).Value) = Search Then Return SibBand.Rows(YY)
                    End If
                Next
            Next
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Walks SearchRow's siblings from the first one, leaving out SearchRow itself and group-by
    ''' rows, and compares with EVDERELNumbers.IntegerValue. A non-Nothing result therefore means
    ''' another row at the same level holds SearchValue. Rows nested under group-by siblings are not
    ''' checked.
    ''' </summary>
    Public Function SearchSiblings(ByVal SearchRow As UltraGridRow _
        , ByVal ColumnIndex As Integer, ByVal SearchValue As Integer) As UltraGridRow
        Try
            If ColumnIndex < 0 Then Return Nothing
            Dim URowSibling As UltraGridRow = SearchRow.GetSibling(SiblingRow.First)
            Do Until URowSibling Is Nothing
                If URowSibling IsNot SearchRow AndAlso Not URowSibling.IsGroupByRow Then
                    If EVDERELNumbers.IntegerValue(URowSibling.Cells(ColumnIndex).Value) = SearchValue Then Return URowSibling
                End If
                URowSibling = URowSibling.GetSibling(SiblingRow.Next)
            Loop
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Unlike the private overloads, this one passes over group-by rows without descending into
    ''' them, so only direct child rows of ParentRow are compared. The row whose Index equals
    ''' SkipRow is excluded.
    ''' </summary>
    Public Function SearchChildBand(ByVal ParentRow As UltraGridRow _
        , ByVal ColumnIndex As Integer, ByVal Search As Long, ByVal SkipRow As Integer) As UltraGridRow
        Try
            If ColumnIndex < 0 Then Return Nothing
            For Each SibBand As UltraGridChildBand In ParentRow.ChildBands
                For YY As Integer = 0 To SibBand.Rows.Count - 1
                    If SibBand.Rows(YY).IsGroupByRow Then Continue For
                    If SibBand.Rows(YY).Index <> SkipRow Then
                        If EVDERELNumbers.LongValue(SibBand.Rows(YY).Cells(ColumnIndex).Value) = Search Then Return SibBand.Rows(YY)
                    End If
                Next
            Next
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Finds the first row whose cell in ColumnKey is True, with no row skipped.
    ''' </summary>
    Public Function SearchGrid(ByVal ColumnKey As String) As UltraGridRow
        Return SearchGrid(ColumnKey, -1, True)
    End Function

    Public Function SearchGrid(ByVal ColumnKey As String, ByVal SkipRow As Integer, ByVal Search As Boolean) As UltraGridRow
        Return SearchGrid(Me.ColumnIndex(ColumnKey) _
            , SkipRow, Search)
    End Function

    ''' <summary>
    ''' Same walk as the Long overload, but a row matches when EVDERELMisc.ToBoolean of its cell
    ''' value equals Search.
    ''' </summary>
    Public Function SearchGrid(ByVal ColumnIndex As Integer, ByVal SkipRow As Integer, ByVal Search As Boolean) As UltraGridRow
        Try
            If ColumnIndex < 0 Then Return Nothing
            For Each UR As UltraGridRow In Me.Rows
                If UR.Index = SkipRow Then Continue For
                If UR.IsGroupByRow Then
                    Dim FoundRow As UltraGridRow = SearchChildBand(UR, ColumnIndex, Search)
                    If FoundRow Is Nothing Then
                        Continue For
                    Else
                        Return FoundRow
                    End If
                Else
                    If EVDERELMisc.ToBoolean(UR.Cells(ColumnIndex).Value) = Search Then Return UR
                End If
            Next
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    Private Function SearchChildBand(ByVal Row As UltraGridRow _
            , ByVal ColumnIndex As Integer, ByVal Search As Boolean) As UltraGridRow
        Try
            If ColumnIndex < 0 Then Return Nothing
            For Each SibBand As UltraGridChildBand In Row.ChildBands
                For YY As Integer = 0 To SibBand.Rows.Count - 1
                    If SibBand.Rows(YY).IsGroupByRow Then
                        Dim FoundRow As UltraGridRow = SearchChildBand(SibBand.Rows(YY), ColumnIndex, Search)
                        If FoundRow Is Nothing Then
                            Continue For
                        Else
                            Return FoundRow
                        End If
                    Else
                        If EVDERELMisc.ToBoolean(SibBand.Rows(YY).Cells(ColumnIndex).Value) = Search Then Return SibBand.Rows(YY)
                    End If
                Next
            Next
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    Public Function SearchGrid(ByVal ColumnKey As String, ByVal SkipRow As Integer, ByVal Search As String) As UltraGridRow
        Return SearchGrid(Me.ColumnIndex(ColumnKey) _
            , SkipRow, Search)
    End Function

    ''' <summary>
    ''' Compares the cell's displayed Text with Search after upper-casing both, so "abc" matches
    ''' "ABC". A Nothing Search throws inside the Try, and the method returns Nothing.
    ''' </summary>
    Public Function SearchGrid(ByVal ColumnIndex As Integer, ByVal SkipRow As Integer, ByVal Search As String) As UltraGridRow
        Try
            If ColumnIndex < 0 Then Return Nothing
            For Each UR As UltraGridRow In Me.Rows
                If UR.Index = SkipRow Then Continue For
                If UR.IsGroupByRow Then
                    Dim FoundRow As UltraGridRow = SearchChildBand(UR, ColumnIndex, Search)
                    If FoundRow Is Nothing Then
                        Continue For
                    Else
                        Return FoundRow
                    End If
                Else
                    If UR.Cells(ColumnIndex).Text.ToUpper.Equals(Search.ToUpper) Then Return UR
                End If
            Next
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    Private Function SearchChildBand(ByVal Row As UltraGridRow _
            , ByVal ColumnIndex As Integer, ByVal Search As String) As UltraGridRow
        Try
            If ColumnIndex < 0 Then Return Nothing
            For Each SibBand As UltraGridChildBand In Row.ChildBands
                For YY As Integer = 0 To SibBand.Rows.Count - 1
                    If SibBand.Rows(YY).IsGroupByRow Then
                        Dim FoundRow As UltraGridRow = SearchChildBand(SibBand.Rows(YY), ColumnIndex, Search)
                        If FoundRow Is Nothing Then
                            Continue For
                        Else
                            Return FoundRow
                        End If
                    Else
                        If SibBand.Rows(YY).Cells(ColumnIndex).Text.ToUpper.Equals(Search.ToUpper) Then Return SibBand.Rows(YY)
                    End If
                Next
            Next
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Finds the grid row bound to the same DataRow instance as SearchDataRowView, matching by
    ''' reference and not by value. Here SkipRow is compared with the position XX in Rows, not with
    ''' a row's Index. A row whose ListObject is not a DataRowView throws, and the exception is
    ''' logged rather than ignored.
    ''' </summary>
    Public Function SearchGrid(ByVal SearchDataRowView As DataRowView, ByVal SkipRow As Integer) As UltraGridRow
        Try
            For XX As Integer = 0 To Me.Rows.Count - 1
                If XX = SkipRow Then Continue For
                If Me.Rows(XX).IsGroupByRow Then
                    Dim FoundRow As UltraGridRow = SearchChildBand(Me.Rows(XX), SearchDataRowView)
                    If FoundRow Is Nothing Then
                        Continue For
                    Else
                        Return FoundRow
                    End If
                Else
                    If CType(Me.Rows(XX).ListObject, DataRowView).Row Is SearchDataRowView.Row Then Return Me.Rows(XX)
                End If
            Next
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Recurses through nested group-by rows under Row and applies the same reference test to every
    ''' other row.
    ''' </summary>
    Private Function SearchChildBand(ByVal Row As UltraGridRow _
    , ByVal SearchDataRowView As DataRowView) As UltraGridRow
        Try
            For Each SibBand As UltraGridChildBand In Row.ChildBands
                For YY As Integer = 0 To SibBand.Rows.Count - 1
                    If SibBand.Rows(YY).IsGroupByRow Then
                        Dim FoundRow As UltraGridRow = SearchChildBand(SibBand.Rows(YY), SearchDataRowView)
                        If FoundRow Is Nothing Then
                            Continue For
                        Else
                            Return FoundRow
                        End If
                    Else
                        If CType(SibBand.Rows(YY).ListObject, DataRowView).Row Is SearchDataRowView.Row Then Return SibBand.Rows(YY)
                    End If
                Next
            Next
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' With no argument, strChar is empty and the call only resets the type-ahead state.
    ''' </summary>
    Public Sub SearchGridPartial(Optional ByVal strChar As String = "")
        SearchGridPartial(strChar, False)
    End Sub

    ''' <summary>
    ''' The three Static locals belong to this grid instance and persist between calls. They hold
    ''' the column being searched, the prefix matched so far, and the time of the last call.
    ''' </summary>
    Public Sub SearchGridPartial(ByVal strChar As String, ByVal SearchSecondColumn As Boolean)
        Static PartialColumnIndex As Integer
        Static PartialSearchString As String
        Static Ticks As Long
        Try
            If Me.Rows.Count = 0 Then Exit Sub
            ' The active cell's column is used unless that column is hidden, is the add or delete
            ' button column, or the cell's row is filtered out. In those cases, and when there is
            ' no active cell, GetVisibleColumn picks the column. It also activates that column's
            ' cell in row CellPosition, which is never assigned and so is 0.
            If ActiveCell IsNot Nothing Then
                If ActiveCell.Column.Hidden Then GoTo GetVisibleFirstColumn
                If ActiveCell.Column.Key = SpecialColumnKeys.AddButton.ToString Then GoTo GetVisibleFirstColumn
                If ActiveCell.Column.Key = SpecialColumnKeys.DeleteButton.ToString Then GoTo GetVisibleFirstColumn
                If ActiveCell.Row.IsFilteredOut Then GoTo GetVisibleFirstColumn
                GoTo DontGetVisibleFirstColumn
            End If
            Dim PartialSearchColumn As Integer
            Dim CellPosition As Integer
GetVisibleFirstColumn:
            PartialSearchColumn = GetVisibleColumn(CellPosition, SearchSecondColumn)
            GoTo DontGetVisibleActiveColumn
DontGetVisibleFirstColumn:
            PartialSearchColumn = ActiveCell.Column.Index
DontGetVisibleActiveColumn:
            ' Moving to another column discards the typed prefix.
            If PartialSearchColumn <> PartialColumnIndex Then PartialSearchString = ""
            ' An empty character starts a new search: it records the column and the time and
            ' clears the prefix.
            If strChar = "" Then
                PartialColumnIndex = PartialSearchColumn
                PartialSearchString = ""
                Ticks = DateTime.Now.Ticks
                Exit Sub
            End If
            PartialColumnIndex = PartialSearchColumn
            ' DateTime ticks are 100-nanosecond units, so 100,000,000 ticks is 10 seconds. Typing
            ' "a" and then "b" 3 seconds later searches "ab". Typing "b" 12 seconds after "a"
            ' searches just "b".
            If DateTime.Now.Ticks > Ticks + 100000000L Then
                PartialSearchString = ""
            End If
            Ticks = DateTime.Now.Ticks
            ' The prefix grows only when some row matches. A key that matches nothing is dropped,
            ' and the next key is tried against the old prefix.
            Dim uRow As UltraGridRow = LinqSearchPartial(PartialSearchColumn, PartialSearchString & strChar)
            If uRow IsNot Nothing Then
                PartialSearchString &= strChar
                Me.Selected.Cells.Clear()
                Me.ActivateCell(uRow.Index, PartialSearchColumn)
            End If
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Goes through band 0's columns in the order ColumnIndex(XX, 0) gives, passing over hidden
    ''' columns and the add and delete button columns. With SearchSecondColumn, the first eligible
    ''' column is skipped as well. The method activates the chosen column's cell in row intRow and
    ''' returns the column index. It returns -1 when no column qualifies or an exception occurs.
    ''' </summary>
    Public Function GetVisibleColumn(ByVal intRow As Integer, ByVal SearchSecondColumn As Boolean) As Integer
        Try
            For XX As Integer = 0 To Me.DisplayLayout.Bands(0).Columns.Count - 1
                GetVisibleColumn = ColumnIndex(XX, 0)
                If Me.DisplayLayout.Bands(0).Columns(GetVisibleColumn).Hidden Then Continue For
                Select Case Me.DisplayLayout.Bands(0).Columns(GetVisibleColumn).Key
                    ' Empty cases leave the button columns out of the choice. The comparison
                    ' follows Option Compare Text.
                    Case SpecialColumnKeys.AddButton.ToString
                    Case SpecialColumnKeys.DeleteButton.ToString
                    Case Else
                        If SearchSecondColumn Then
                            SearchSecondColumn = False
                        Else
                            Me.ActivateCell(intRow, GetVisibleColumn)
                            Exit Function
                        End If
                End Select
            Next
        Catch ex As Exception
        End Try
        Return -1
    End Function

    ''' <summary>
    ''' The property is hidden from the designer's property grid. ToolTipClear uses the manager
    ''' stored here.
    ''' </summary>
    <System.ComponentModel.Browsable(False) _
    , System.ComponentModel.Description("Infragistics Tool Tip Manager")> _
    <System.ComponentModel.Category("ISasControls") _
    , System.ComponentModel.DefaultValue(GetType(UltraWinToolTip.UltraToolTipManager), Nothing)> _
    Public Property ToolTipManager() As UltraWinToolTip.UltraToolTipManager
        Get
            Return ttManager
        End Get
        Set(ByVal Value As UltraWinToolTip.UltraToolTipManager)
            ttManager = Value
        End Set
    End Property

    ''' <summary>
    ''' Blanks this grid's tooltip text on the assigned manager. It does nothing when no manager is
    ''' set, and any error is ignored.
    ''' </summary>
    Friend Sub ToolTipClear()
        Try
            If ttManager Is Nothing Then Exit Sub
            Dim ti As UltraWinToolTip.UltraToolTipInfo = ttManager.GetUltraToolTip(Me)
            ti.ToolTipText = ""
        Catch ex As Exception
        End Try
    End Sub

End Class
