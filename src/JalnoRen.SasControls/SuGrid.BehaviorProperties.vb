' Holds the grid's designer-visible behaviour settings, row and cell activation, column totals,
' button columns, and per-column image and dropdown registries. Most properties only store a value
' in a backing field. Editable, EditableGrid and QuickTab together decide TabStop. AddNewLine adds
' a row and then moves back to the previous cell through the private ActivateCell overload.
' ColumnTotal rounds values and writes them back into the cells while it sums them. Option Compare
' Text makes every = and Select Case string comparison in this file case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports System.Reflection
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports NortaNix
Imports EVDEREL
Imports JalnoRen.Interfaces
Imports JalnoRen.Interfaces.EVDERELEnums

Partial Public Class SuGrid
    Inherits UltraGrid
    Implements ISasControls, ICloneable



    ''' <summary>
    ''' DefaultValue on these properties only tells the designer when to skip serializing a value.
    ''' It does not set the backing field, which gets its starting value elsewhere.
    ''' </summary>
    <Category("BehaviorExtended"), Browsable(True), DefaultValue(True), Description("Do the delete if user presses delete icon. Otherwise, just return delete button-press event")> _
    Public Property DeleteExecute As Boolean
        Get
            Return Me.bolDeleteExecute
        End Get
        Set(ByVal Value As Boolean)
            bolDeleteExecute = Value
        End Set
    End Property

    ''' <summary>
    ''' Shadows hides the base grid member of the same name, so reading or writing this property
    ''' never touches the base implementation.
    ''' </summary>
    <Category("BehaviorExtended"), Browsable(True), DefaultValue(True), Description("The cell will show it's entire contents as a tooltip, right over the actual cell, when the mouse hovers.")> _
    Public Shadows Property CellToolTip As Boolean
        Get
            Return bolCellToolTip
        End Get
        Set(ByVal Value As Boolean)
            bolCellToolTip = Value
        End Set
    End Property

    ''' <summary>
    ''' Exposes the Editable enum to ISasControls as a Boolean. Every mode except NoEdit reads as
    ''' True.
    ''' </summary>
    <Browsable(False), Category("BehaviorExtended"), DefaultValue(True), Description("If users can edit information in the grid")> _
    Public Property EditableGrid() As Boolean Implements JalnoRen.Interfaces.ISasControls.Editable
        Get
            If Editable = GridEditOptions.NoEdit Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' Only False has an effect. Assigning True leaves the current mode alone, so after
            ' Editable = NoEdit, setting EditableGrid = True still reads back False. To make the
            ' grid editable again, assign Editable directly.
            If Value = False Then
                Editable = GridEditOptions.NoEdit
            End If
        End Set
    End Property


    <Category("BehaviorExtended"), Browsable(True), DefaultValue(GetType(GridEditOptions), "FullEdit"), Description("If users can edit information in the grid")> _
    Public Shadows Property Editable() As GridEditOptions
        Get
            Return intEditable
        End Get
        Set(ByVal Value As GridEditOptions)
            ' TabStop is driven from here only while QuickTab is on. In that case NoEdit gives
            ' TabStop False and any other mode gives True.
            intEditable = Value
            ' This reads back Editable, which returns the value just stored in intEditable.
            If QuickTab Then
                TabStop = Not Editable = GridEditOptions.NoEdit
            End If
        End Set
    End Property

    Public Shadows Property FieldSequence() As Short Implements ISasControls.FieldSequence
        Get
            Return intFieldSequence
        End Get
        Set(ByVal Value As Short)
            intFieldSequence = Value
        End Set
    End Property

    <Category("BehaviorExtended"), Browsable(True), DefaultValue(True), Description("Show the column headings.")> _
    Public Property HeadersVisible() As Boolean
        Get
            Return bolHeadersVisible
        End Get
        Set(ByVal Value As Boolean)
            bolHeadersVisible = Value
        End Set
    End Property

    <Browsable(False), Category("BehaviorExtended"), Description("The image index for Add button"), DefaultValue(4)> _
    Public Property ImageAddIndex() As Integer
        Get
            Return intImageAddIndex
        End Get
        Set(ByVal Value As Integer)
            intImageAddIndex = Value
        End Set
    End Property
    <Browsable(False), Category("BehaviorExtended"), Description("The image index for Binoc button"), DefaultValue(9)> _
    Public Property ImageBinocIndex() As Integer
        Get
            Return intImageBinocIndex
        End Get
        Set(ByVal Value As Integer)
            intImageBinocIndex = Value
        End Set
    End Property
    <Browsable(False), Category("BehaviorExtended"), Description("The image index for Calendar button"), DefaultValue(6)> _
    Public Property ImageCalendarIndex() As Integer
        Get
            Return intImageCalendarIndex
        End Get
        Set(ByVal Value As Integer)
            intImageCalendarIndex = Value
        End Set
    End Property

    <Category("BehaviorExtended"), Browsable(False), Description("The image index for edit button"), DefaultValue(8)> _
    Public Property ImageEditIndex() As Integer
        Get
            Return intImageEditIndex
        End Get
        Set(ByVal Value As Integer)
            intImageEditIndex = Value
        End Set
    End Property
    <Category("BehaviorExtended"), Browsable(False), Description("The image index for Go button"), DefaultValue(10)> _
    Public Property ImageGoIndex() As Integer
        Get
            Return intImageGoIndex
        End Get
        Set(ByVal Value As Integer)
            intImageGoIndex = Value
        End Set
    End Property

    <Browsable(False), Category("BehaviorExtended"), Description("The image index for delete button"), DefaultValue(0)> _
    Public Property ImageDeleteIndex() As Integer
        Get
            Return intImageDeleteIndex
        End Get
        Set(ByVal Value As Integer)
            intImageDeleteIndex = Value
        End Set
    End Property

    <Category("BehaviorExtended"), Browsable(False), Description("The image index for Error button"), DefaultValue(2)> _
    Public Property ImageErrorIndex() As Integer
        Get
            Return intImageErrorIndex
        End Get
        Set(ByVal Value As Integer)
            intImageErrorIndex = Value
        End Set
    End Property
    <Category("BehaviorExtended"), Browsable(False), Description("The image index for Search button"), DefaultValue(1)> _
    Public Property ImageSearchIndex() As Integer
        Get
            Return intImageSearchIndex
        End Get
        Set(ByVal Value As Integer)
            intImageSearchIndex = Value
        End Set
    End Property
    <Browsable(False), Category("BehaviorExtended"), Description("The image index for Search button"), DefaultValue(3)> _
    Public Property ImageWarningIndex() As Integer
        Get
            Return intImageWarningIndex
        End Get
        Set(ByVal Value As Integer)
            intImageWarningIndex = Value
        End Set
    End Property


    <Category("BehaviorExtended"), Description("Grid Appearance style"), DefaultValue(GetType(GridStyles), "DefaultStyle")> _
    Public Property GridStyle() As GridStyles
        Get
            Return intGridStyle
        End Get
        Set(ByVal Value As GridStyles)
            intGridStyle = Value
        End Set
    End Property

    <Category("BehaviorExtended"), DefaultValue(True), Description("set grid back to top on Enter event")> _
    Public Property SetToTop() As Boolean
        Get
            Return bolSetToTop
        End Get
        Set(ByVal Value As Boolean)
            bolSetToTop = Value
        End Set
    End Property

    <Category("SearchButtonExtended"), Description("When clicked - Show the calendar for a calendar button. Display Calculator for calc button. Call business layer for Mag or Binocs"), DefaultValue(True)> _
    Public Shadows Property SearchPerform() As Boolean
        Get
            Return bolSearchPerform
        End Get
        Set(ByVal Value As Boolean)
            bolSearchPerform = Value
        End Set
    End Property

    Public Overloads Property QuickTab() As Boolean Implements ISasControls.QuickTab
        Get
            Return bolQuickTab
        End Get
        Set(ByVal Value As Boolean)
            bolQuickTab = Value
            ' This is the reverse of Editable's rule. For a NoEdit grid, QuickTab = True removes
            ' it from tab order and QuickTab = False restores it. With Editable = FullEdit, the
            ' QuickTab setter leaves TabStop alone.
            If Editable = GridEditOptions.NoEdit Then
                TabStop = Not bolQuickTab
            End If
        End Set
    End Property

    <Browsable(True), Category("BehaviorExtended"), Description("Set this if the data validation process cannot be performed by the generic validation routine."), DefaultValue(False)> _
    Public Overloads Property ValidationRequiresAdditional() As Boolean
        Get
            Return bolValidationRequiresAdditional
        End Get
        Set(ByVal Value As Boolean)
            bolValidationRequiresAdditional = Value
        End Set
    End Property

    <Category("BehaviorExtended"), Browsable(True), DefaultValue(True), Description("If the grid should restrict characters to those valid in the column")> _
    Public Property ValidateColumnType() As Boolean
        Get
            Return bolValidateColumnType
        End Get
        Set(ByVal Value As Boolean)
            bolValidateColumnType = Value
        End Set
    End Property

    <Browsable(True), Category("BehaviorExtended"), Description("How the grid should react to a Header Click"), DefaultValue(GetType(HeaderClickAction), "SortMulti")> _
    Public Property HeaderClickAction() As HeaderClickAction
        Get
            Return bytHeaderClickAction
        End Get
        Set(ByVal Value As HeaderClickAction)
            bytHeaderClickAction = Value
        End Set
    End Property

    <Browsable(True), Category("BehaviorExtended"), Description("How the grid should handle the tab key"), DefaultValue(GetType(TabNavigation), "NextControlOnLastCell")> _
    Public Property TabNavigation() As TabNavigation
        Get
            Return bytTabNavigation
        End Get
        Set(ByVal Value As TabNavigation)
            bytTabNavigation = Value
        End Set
    End Property


    <Browsable(False), DefaultValue(GetType(TimeCardTimeDisplays), "Regular")> _
    Public Property TimeCardTimeDisplay() As TimeCardTimeDisplays
        Get
            Return bytTimeCardTimeDisplay
        End Get
        Set(ByVal Value As TimeCardTimeDisplays)
            bytTimeCardTimeDisplay = Value
        End Set
    End Property


    ''' <summary>
    ''' With bolAdd False nothing happens. The active cell's row and column indexes are captured
    ''' before AddNew, so the private ActivateCell can reactivate that position by index afterwards.
    ''' </summary>
    Public Sub AddNewLine(ByVal bolAdd As Boolean)
        Try
            If bolAdd = True Then
                If Not ActiveCell Is Nothing Then
                    Dim intRow As Integer = Me.ActiveCell.Row.Index
                    Dim intColumn As Integer = Me.ActiveCell.Column.Index
                    Me.ActiveCell.Band.AddNew()
                    ActivateCell(intRow, intColumn)
                Else
                    ' When no cell is active, the new row always goes into band 0.
                    Me.DisplayLayout.Bands(0).AddNew()
                End If
            End If
        Catch ex As Exception
            ' Failures are logged, not rethrown, so a caller never sees an add that failed.
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Adds a row only when the active row is the last one or the grid is empty. For example, with
    ''' 5 rows, an ActiveCellRow() of 4 gives 4 + 1 = 5 and a row is added. Or evaluates both
    ''' operands.
    ''' </summary>
    Public Sub AddNewLine()
        If Me.ActiveCellRow() + 1 = Me.Rows.Count Or _
            Me.Rows.Count <= 0 Then
            AddNewLine(True)
        End If
    End Sub


    Public Sub ActivateCell(ByVal intRow As Integer)

        ' A static local in an instance method is kept per instance. It blocks re-entry if setting
        ' ActiveRow or ActiveCell raises events that call this method again.
        Static bolActivatingCell As Boolean = False
        If bolActivatingCell = True Then Exit Sub

        Try
            bolActivatingCell = True
            ' This is the 1-based position among eligible columns. On a form named frmSearch
            ' (compared case-insensitively), SystemSettings.DefaultSearchScreenColumnFocus
            ' replaces it. A value of 3, for example, skips two eligible columns and activates the
            ' third.
            Dim intColumnActivatePosition As Integer = 1
            If Me.SasForm IsNot Nothing Then
                If Me.SasForm.Name = "frmSearch" Then
                    intColumnActivatePosition = SystemSettings.DefaultSearchScreenColumnFocus
                End If
            End If

            ' intRow counts only filtered-in, non-group-by rows, so row 0 is the first data row
            ' left visible by filtering, not Rows(0).
            Dim objRows() As UltraGridRow = Me.Rows.GetFilteredInNonGroupByRows
            Dim intColumnIndex As Integer
            ' Exit Sub inside the Try still runs the Finally, so the re-entry flag is always
            ' cleared.
            If intRow < 0 Then Exit Sub
            If intRow <= objRows.Count - 1 Then
                Me.ActiveRow = objRows(intRow)

                If Not Me.ActiveRow.Cells Is Nothing Then
                    For intColumn As Integer = 0 To Me.ActiveRow.Cells.Count - 1
                        ' ColumnIndex maps the loop position to a band 0 column index. All column
                        ' checks below look at band 0 even though the cells come from the chosen
                        ' row.
                        intColumnIndex = ColumnIndex(intColumn, 0)
                        Select Case Me.DisplayLayout.Bands(0).Columns(intColumnIndex).Key
                            ' The add and delete button columns match this empty case. They are
                            ' never activated and do not count toward the position.
                            Case SpecialColumnKeys.AddButton.ToString, SpecialColumnKeys.DeleteButton.ToString
                            Case Else
                                ' Hidden columns, and columns whose CellActivation is anything
                                ' other than AllowEdit or ActivateOnly, are skipped without using
                                ' up a position.
                                If Me.DisplayLayout.Bands(0).Columns(intColumnIndex).Hidden = True Then Continue For
                                Select Case Me.DisplayLayout.Bands(0).Columns(intColumnIndex).CellActivation
                                    Case Activation.AllowEdit, Activation.ActivateOnly
                                    Case Else
                                        Continue For
                                End Select
                                If intColumnActivatePosition <= 1 Then
                                    ' The cell is assigned only when it differs from the current
                                    ' one, so an already active cell is not reactivated.
                                    If Me.ActiveCell Is objRows(intRow).Cells(intColumnIndex) Then
                                        Exit For
                                    Else
                                        Me.ActiveCell = objRows(intRow).Cells(intColumnIndex)
                                        Exit For
                                    End If
                                Else
                                    intColumnActivatePosition -= 1
                                End If
                        End Select
                    Next
                End If
            End If
        Catch ex As Exception

        Finally
            ' The flag is reset even after an exception, which the empty Catch otherwise swallows.
            bolActivatingCell = False
        End Try
    End Sub


    ''' <summary>
    ''' Unlike the public overload, this indexes Me.Rows directly, ignoring filtering, and takes a
    ''' raw cell index. It does nothing without a DataSource, with a negative index, or when either
    ''' index is out of range.
    ''' </summary>
    Private Sub ActivateCell(intRow As Integer, intColumn As Integer)
        Try
            If Me.DataSource Is Nothing Then Exit Sub
            If intRow < 0 Or intColumn < 0 Then Exit Sub
            If intRow <= Me.Rows.Count - 1 Then
                Me.ActiveRow = Me.Rows(intRow)
                If Not Me.ActiveRow.Cells Is Nothing Then
                    If intColumn <= Me.ActiveRow.Cells.Count - 1 Then
                        If Me.ActiveCell Is Me.Rows(intRow).Cells(intColumn) Then

                        Else
                            Me.ActiveCell = Me.Rows(intRow).Cells(intColumn)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Activates the ActivateColumnKey cell in the row that SearchGrid finds by SearchColumnKey and
    ''' SearchCellText. It does nothing when the column key does not resolve (index below 0) or no
    ''' row is found. Errors are swallowed.
    ''' </summary>
    Public Sub ActivateCell(SearchColumnKey As String, SearchCellText As String, ActivateColumnKey As String)
        Try
            Dim intActivateColumnIndex As Integer = ColumnIndex(ActivateColumnKey)
            If intActivateColumnIndex < 0 Then Exit Sub

            Dim objGridRow As UltraGridRow = SearchGrid(SearchColumnKey, -1, SearchCellText)

            If Not objGridRow Is Nothing Then
                Me.ActiveCell = objGridRow.Cells(intActivateColumnIndex)
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Same as the text-search overload, but the row is located by its DataRowView.
    ''' </summary>
    Public Sub ActivateCell(SearchDataRowView As DataRowView, ActivateColumnKey As String)
        Try
            Dim intActivateColumnIndex As Integer = ColumnIndex(ActivateColumnKey)
            If intActivateColumnIndex < 0 Then Exit Sub

            Dim objGridRow As UltraGridRow = SearchGrid(SearchDataRowView, -1)

            If Not objGridRow Is Nothing Then
                Me.ActiveCell = objGridRow.Cells(intActivateColumnIndex)
            End If
        Catch ex As Exception
        End Try
    End Sub

#Region "Statistics"
    ''' <summary>
    ''' Only visible columns are inspected, and a cell counts as empty when its value is Nothing or
    ''' DBNull. The first visible non-empty cell returns False. A row whose cells are all hidden
    ''' counts as empty.
    ''' </summary>
    Public Function ColumnsAllNull() As Boolean
        'Returns if all data rows in grid have null values 


        Try
            Dim objRow As Infragistics.Win.UltraWinGrid.UltraGridRow
            For Each objRow In Me.Rows()
                Dim objCell As UltraGridCell
                ' An exception while reading one row's cells skips the rest of that row instead of
                ' ending the scan.
                Try
                    For Each objCell In objRow.Cells
                        If objCell.Column.Hidden = False Then
                            If objCell.Value Is Nothing Then Continue For
                            If objCell.Value Is DBNull.Value Then Continue For
                            Return False
                        End If
                    Next
                Catch ex As Exception

                End Try
            Next
            ' With every row empty the result is True, but an empty grid returns False because
            ' there are no rows.
            Return Me.Rows.Count > 0
        Catch ex As Exception
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Sums AmtColumnKey over rows whose SelectColumnKey text equals SelectColumnValue's text,
    ''' compared case-insensitively, so "abc" matches "ABC". A negative DecimalPlaces turns off
    ''' rounding.
    ''' </summary>
    Public Function ColumnTotal(ByVal AmtColumnKey As String, ByVal SelectColumnKey As String, ByVal SelectColumnValue As Object, ByVal DecimalPlaces As Integer) As Decimal


        'Returns the total of values in AmtColumnKey where the SelectColumnKey value = SelectColumnValue
        Try

            ' Any empty key or a Nothing select value returns 0 without scanning.
            If (AmtColumnKey = "" Or SelectColumnKey = "" Or SelectColumnValue Is Nothing) Then Return 0.00

            Dim decTotal As Decimal = 0.00
            Dim objRow As UltraGridRow

            Dim decAmount As Decimal
            For Each objRow In Me.Rows
                Try
                    If objRow.Cells(SelectColumnKey).Value.ToString = SelectColumnValue.ToString Then
                        decAmount = EVDERELNumbers.DecimalValue(objRow.Cells(AmtColumnKey).Value)
                        If DecimalPlaces >= 0 Then
                            ' Each amount is rounded half away from zero and written back into the
                            ' cell, so the grid shows the same figures that were summed. With 2
                            ' places, 10.125 becomes 10.13 in both the cell and the total. A value
                            ' already at that precision is not rewritten.
                            If decAmount <> Math.Round(decAmount, DecimalPlaces, MidpointRounding.AwayFromZero) Then
                                decAmount = Math.Round(decAmount, DecimalPlaces, MidpointRounding.AwayFromZero)
                                objRow.Cells(AmtColumnKey).SetValue(decAmount, False)
                            End If
                        End If
                        decTotal += decAmount
                    End If
                Catch ex As Exception

                End Try
            Next
            Return decTotal
        Catch ex As Exception
            ' After logging, the function falls off the end, and Visual Basic then returns the
            ' Decimal default of 0.
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Function

    ''' <summary>
    ''' Totals every row of AmtColumnKey. It uses the same per-row rounding and write-back as the
    ''' filtered overload, but first checks that the column exists.
    ''' </summary>
    Public Function ColumnTotal(ByVal AmtColumnKey As String, ByVal DecimalPlaces As Integer) As Decimal


        'Returns the total of values in AmtColumnKey
        Try

            If Not ColumnExists(AmtColumnKey) Then Return 0.00

            Dim decTotal As Decimal = 0.00
            Dim objRow As UltraGridRow

            Dim decAmount As Decimal
            For Each objRow In Me.Rows
                Try
                    ' Each cell value is converted through EVDERELNumbers.DecimalValue before
                    ' rounding.
                    decAmount = EVDERELNumbers.DecimalValue(objRow.Cells(AmtColumnKey).Value)
                    If DecimalPlaces >= 0 Then
                        If decAmount <> Math.Round(decAmount, DecimalPlaces, MidpointRounding.AwayFromZero) Then
                            decAmount = Math.Round(decAmount, DecimalPlaces, MidpointRounding.AwayFromZero)
                            objRow.Cells(AmtColumnKey).SetValue(decAmount, False)
                        End If
                    End If
                    decTotal += decAmount
                Catch ex As Exception

                End Try
            Next
            Return decTotal
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Writes 0 into cells that are DBNull, but only in rows with pending changes (DataChanged).
    ''' Unchanged rows keep their nulls. And evaluates both conditions.
    ''' </summary>
    Public Sub FillColumn(ByVal ColumnKey As String)
        Try
            Dim objGridRow As UltraGridRow
            For Each objGridRow In Me.Rows
                ' An unknown ColumnKey throws on the first row, which is logged and ends the loop.
                If objGridRow.Cells(ColumnKey).Value Is DBNull.Value And _
                   objGridRow.DataChanged Then
                    objGridRow.Cells(ColumnKey).Value = 0
                End If
            Next

        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites the column in every row with pending changes, whatever the cell currently holds.
    ''' Unchanged rows are left alone.
    ''' </summary>
    Public Sub FillColumn(ByVal ColumnKey As String, ByVal value As Object)
        Try
            Dim objGridRow As UltraGridRow
            For Each objGridRow In Me.Rows
                If objGridRow.DataChanged = True Then
                    objGridRow.Cells(ColumnKey).Value = value
                End If
            Next

        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub LogSystemException( _
        ByVal ex As System.Exception, _
       ByVal ErrorSubroutine As String, _
       ByVal AdditionalNotes As String)
        ' A NullReferenceException raised while ParentFormIsClosing reports true is dropped
        ' without logging. Every other exception goes to the shared logger.
        If TypeOf ex Is NullReferenceException Then
            If ParentFormIsClosing() Then Exit Sub
        End If
        SharedFunctions.LogSystemException(Me, ex, ErrorSubroutine, AdditionalNotes)
    End Sub

    Private Sub LogSystemException( _
        ByVal ex As System.Exception)
        If TypeOf ex Is NullReferenceException Then
            If ParentFormIsClosing() Then Exit Sub
        End If
        ' GetCurrentMethod here names this helper itself, LogSystemException, not its caller.
        SharedFunctions.LogSystemException(Me, ex, MethodBase.GetCurrentMethod.Name, "")
    End Sub

    ''' <summary>
    ''' Returns the image index that GetImage recorded for the column. It returns -1 for an empty
    ''' key or a column that was never registered.
    ''' </summary>
    Private Function GetImageIndex( _
    ByVal ColumnKey As String) As Integer

        If Not ColumnKey = "" Then
            Try
                If colColumns.ContainsKey(ColumnKey) Then Return colColumns(ColumnKey).ImageIndex

            Catch ex As Exception
                LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
            End Try
        End If
        Return -1
    End Function

    ''' <summary>
    ''' Records ImageIndex against the column in colColumns, creating the entry if needed, so
    ''' GetImageIndex can later return it.
    ''' </summary>
    Private Function GetImage( _
        ByVal ColumnKey As String, ByVal ImageIndex As Integer) As Bitmap

        If Not ColumnKey = "" Then
            Try
                If Not colColumns.ContainsKey(ColumnKey) Then colColumns.Add(ColumnKey, New Columns(ColumnKey))
                colColumns(ColumnKey).ImageIndex = ImageIndex

            Catch ex As Exception
                LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
            End Try
        End If
        Try
            ' If the grid has no image list, it borrows the owning form's list on first use.
            If Me.ImageList Is Nothing Then
                If Not SasForm Is Nothing Then Me.ImageList = SasForm.ImageList
            End If
            Dim objImage As Bitmap = CType(Me.ImageList.Images(ImageIndex), Bitmap)
            ' Silver pixels of the bitmap become transparent so the button background shows
            ' through.
            objImage.MakeTransparent(Color.Silver)
            Return objImage
        Catch ex As Exception
        End Try
        ' A missing image list or an out-of-range index ends up here. The button then gets no
        ' image.
        Return Nothing
    End Function

    Public Sub NewButtonColumn( _
  ByVal ColumnKey As String, _
  ByVal ColumnHeading As String, _
  ByVal ImageIndex As Integer)
        ' Places the button column at visible position 0.
        NewButtonColumn(ColumnKey, ColumnHeading, ImageIndex, 0)
    End Sub
    Public Sub NewButtonColumn( _
        ByVal ColumnKey As String, _
        ByVal ColumnHeading As String, ByVal ImageIndex As Integer, _
        ByVal VisiblePosition As Integer)

        Try
            ' Adds or repositions the column in every band of the layout.
            For intIndex As Integer = 0 To Me.DisplayLayout.Bands.Count - 1
                NewButtonColumn(ColumnKey, ColumnHeading, ImageIndex, VisiblePosition, intIndex)
            Next
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Public Sub NewButtonColumn( _
    ByVal ColumnKey As String, _
    ByVal ColumnHeading As String, ByVal ImageIndex As Integer, _
    ByVal VisiblePosition As Integer, ByVal BandIndex As Integer)

        Try
            Dim objColumn As UltraGridColumn
            ' An existing column is only moved and unhidden. Its style, image and width stay as
            ' they are, so calling again with a different ImageIndex does not change the picture.
            If ColumnExists(ColumnKey, BandIndex) Then
                objColumn = Me.DisplayLayout.Bands(BandIndex).Columns(ColumnKey)
                objColumn.Header.VisiblePosition = VisiblePosition
                objColumn.Hidden = False
                objColumn = Nothing
                Exit Sub
            Else
                Me.DisplayLayout.Bands(BandIndex).Columns.Add(ColumnKey, ColumnHeading)
            End If

            ' A new column becomes a fixed 20-pixel button shown on mouse enter, with row
            ' filtering off. It is pinned when users may pin columns.
            With Me.DisplayLayout.Bands(BandIndex).Columns(ColumnKey)
                .AllowRowFiltering = DefaultableBoolean.False
                .Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Button
                .ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.OnMouseEnter
                .Header.VisiblePosition = VisiblePosition
                .CellButtonAppearance.Image = GetImage(ColumnKey, ImageIndex)
                .MaxWidth = 20
                .MinWidth = 20
                .Width = 20
                If Me.AllowUserPinning = True Then .Header.Fixed = True
            End With
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    <Description("Returns or sets the value that determines whether horizontal or vertical scrollbars are shown."), Category("BehaviorExtended"), DefaultValue(GetType(Infragistics.Win.UltraWinGrid.Scrollbars), "Automatic"), Browsable(True)> _
    Public Overloads Property Scrollbars() As Infragistics.Win.UltraWinGrid.Scrollbars
        Get
            Return intScrollbars
        End Get
        Set(ByVal Value As Infragistics.Win.UltraWinGrid.Scrollbars)
            intScrollbars = Value
        End Set
    End Property

    ''' <summary>
    ''' Each column's dropdown is kept on its colColumns entry. The getter returns Nothing for a
    ''' column that was never registered.
    ''' </summary>
    Public Property ColumnDropDownCollection(ByVal ColumnKey As String) As suGridDropDown
        Get
            If colColumns.ContainsKey(ColumnKey) Then Return colColumns(ColumnKey).DropDown
            Return Nothing
        End Get
        Set(ByVal value As suGridDropDown)
            If Not colColumns.ContainsKey(ColumnKey) Then
                colColumns.Add(ColumnKey, New Columns(ColumnKey))
            End If
            colColumns(ColumnKey).DropDown = value
            ' Assigning a dropdown also resets that column's auto-complete mode to Default through
            ' ColumnAutoCompleteMode.
            ColumnAutoCompleteMode(Infragistics.Win.AutoCompleteMode.Default, ColumnKey)
        End Set
    End Property


    ''' <summary>
    ''' This is a separate registry keyed by dropdown key, not by column. The setter adds the key or
    ''' replaces its entry, and assigning Nothing stores Nothing.
    ''' </summary>
    Public Property DropDownCollection(ByVal DropdownKey As String) As suGridDropDown
        Get
            Try
                If colDropDown.ContainsKey(DropdownKey) Then
                    Return colDropDown(DropdownKey)
                End If
            Catch ex As Exception
                LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")

            End Try
            Return Nothing

        End Get
        Set(ByVal value As suGridDropDown)
            Try
                If Not colDropDown.ContainsKey(DropdownKey) Then
                    colDropDown.Add(DropdownKey, value)
                Else
                    colDropDown(DropdownKey) = value
                End If
            Catch ex As Exception
                LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
            End Try
        End Set
    End Property

    Public Sub DropDownCollectionReset()
        ' Only the keyed dropdown registry is cleared. Dropdowns already assigned to columns stay
        ' on their colColumns entries.
        colDropDown.Clear()
    End Sub

    Public Sub ColumnCollectionClear()
        ' Replaces colColumns with a new dictionary instead of clearing it, so any reference to
        ' the old dictionary keeps its entries. The new dictionary compares keys case-sensitively.
        ' Recorded image indexes and column dropdowns are dropped, and GetImageIndex returns -1
        ' until GetImage runs again.
        colColumns = New Dictionary(Of String, Columns)
    End Sub

End Class
