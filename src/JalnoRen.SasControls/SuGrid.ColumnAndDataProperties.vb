' Keeps per-column settings for the grid in the colColumns table keyed by column key, and drives a
' pop-up month calendar for editing date cells. Every keyed setter creates the column entry on
' first use, while getters return a default (False, Nothing or "") for keys never set, so reads
' and writes may come in any order. Each keyed accessor logs and swallows exceptions instead of
' raising them. One calendar is shared per parent form: it is found or added on first show, placed
' under the active cell, and writes the picked date back before running ValidationChange. Option
' Compare Text makes the = and <> string tests here ignore case.
Option Compare Text

Imports System.ComponentModel
Imports System.Reflection
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports JalnoRen.Interfaces
Imports NortaNix

Partial Public Class SuGrid
    Inherits UltraGrid
    Implements ISasControls, ICloneable

    ''' <summary>
    ''' Backs TestRepeats; the Repeat setter turns it on, and only a direct write to TestRepeats
    ''' turns it off.
    ''' </summary>
    Private _TestRepeats As Boolean

#Region "Properties - SasControls"

#Region "Columns Properties/Functions"

    ''' <summary>
    ''' The getter returns False for a key never set, because Nothing converts to False for a
    ''' Boolean; the setter creates the entry so later reads find it.
    ''' </summary>
    Public Property Defaulted(ByVal ColumnKey As String) As Boolean
        Get
            Try
                If colColumns.ContainsKey(ColumnKey) Then Return colColumns(ColumnKey).Defaulted
            Catch ex As Exception
                LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
            End Try
            Return Nothing
        End Get
        Set(ByVal value As Boolean)
            Try
                If Not colColumns.ContainsKey(ColumnKey) Then colColumns.Add(ColumnKey, New Columns(ColumnKey))
                colColumns(ColumnKey).Defaulted = value
            Catch ex As Exception
                LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Setting True also raises TestRepeats, but setting False never lowers it, so after any column
    ''' is marked as repeating the flag stays True until TestRepeats itself is reset.
    ''' </summary>
    Public Property Repeat(ByVal ColumnKey As String) As Boolean
        Get
            Try
                If colColumns.ContainsKey(ColumnKey) Then Return colColumns(ColumnKey).Repeat
            Catch ex As Exception
                LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
            End Try
            Return Nothing
        End Get
        Set(ByVal value As Boolean)
            Try
                If Not colColumns.ContainsKey(ColumnKey) Then colColumns.Add(ColumnKey, New Columns(ColumnKey))
                colColumns(ColumnKey).Repeat = value
                If value = True Then TestRepeats = True
            Catch ex As Exception
                LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the designer's property grid, and with a default of False the designer does not
    ''' write it out while it is False.
    ''' </summary>
    <DefaultValue(False)> _
    <Browsable(False)> _
    Public Property TestRepeats() As Boolean
        Get
            Return _TestRepeats
        End Get
        Set(ByVal value As Boolean)
            _TestRepeats = value
        End Set
    End Property

    ''' <summary>
    ''' Wraps the nullable overload with a fallback: with no entry, ColumnRequired("Qty", True)
    ''' returns True; after ColumnRequired("Qty") = False it returns False. The setter ignores
    ''' DefaultValue and stores the value as it is.
    ''' </summary>
    Public Property ColumnRequired(ByVal ColumnKey As String, ByVal DefaultValue As Boolean) As Boolean
        Get
            If ColumnRequired(ColumnKey).HasValue Then Return ColumnRequired(ColumnKey).Value
            Return DefaultValue
        End Get
        Set(ByVal value As Boolean)
            ColumnRequired(ColumnKey) = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing means the column was never given a Required value, which lets the two-argument
    ''' overload tell "unset" apart from False.
    ''' </summary>
    Public Property ColumnRequired(ByVal ColumnKey As String) As Boolean?
        Get
            Try
                If colColumns.ContainsKey(ColumnKey) Then Return colColumns(ColumnKey).Required
            Catch ex As Exception
                LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
            End Try
            Return Nothing
        End Get
        Set(ByVal value As Boolean?)
            Try
                If Not colColumns.ContainsKey(ColumnKey) Then colColumns.Add(ColumnKey, New Columns(ColumnKey))
                colColumns(ColumnKey).Required = value
            Catch ex As Exception
                LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Stores filters and sorts together and marks the column as saved in one step, so
    ''' SearchSettingsSaved reads True for that column afterwards.
    ''' </summary>
    Public Sub SaveSearchSettings(ByVal ColumnKey As String, ByVal ColumnFilters As NortaNix.ColumnFilter(), ByVal ColumnSorts As NortaNix.ColumnSort())
        Try
            If Not colColumns.ContainsKey(ColumnKey) Then colColumns.Add(ColumnKey, New Columns(ColumnKey))
            With colColumns(ColumnKey)
                .SearchSettingsSaved = True
                .SearchColumnFilters = ColumnFilters
                .SearchColumnSorts = ColumnSorts
            End With
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' A key never set reads as False, the same as a column whose settings were explicitly marked
    ''' unsaved.
    ''' </summary>
    Public Property SearchSettingsSaved(ByVal ColumnKey As String) As Boolean
        Get
            Try
                If colColumns.ContainsKey(ColumnKey) Then Return colColumns(ColumnKey).SearchSettingsSaved
            Catch ex As Exception
                LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
            End Try
            Return Nothing
        End Get
        Set(ByVal value As Boolean)
            Try
                If Not colColumns.ContainsKey(ColumnKey) Then colColumns.Add(ColumnKey, New Columns(ColumnKey))
                colColumns(ColumnKey).SearchSettingsSaved = value

            Catch ex As Exception
                LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Returns Nothing both for a key never set and for a column whose filters were stored as
    ''' Nothing.
    ''' </summary>
    Public Property SearchColumnFilters(ByVal ColumnKey As String) As NortaNix.ColumnFilter()
        Get
            Try
                If colColumns.ContainsKey(ColumnKey) Then Return colColumns(ColumnKey).SearchColumnFilters
            Catch ex As Exception
                LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
            End Try
            Return Nothing
        End Get
        Set(ByVal value As NortaNix.ColumnFilter())
            Try
                If Not colColumns.ContainsKey(ColumnKey) Then colColumns.Add(ColumnKey, New Columns(ColumnKey))
                colColumns(ColumnKey).SearchColumnFilters = value
            Catch ex As Exception
                LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
            End Try
        End Set
    End Property

    Public Property SearchColumnSorts(ByVal ColumnKey As String) As NortaNix.ColumnSort()
        Get
            Try
                If colColumns.ContainsKey(ColumnKey) Then Return colColumns(ColumnKey).SearchColumnSorts
            Catch ex As Exception
                LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
            End Try
            Return Nothing
        End Get
        Set(ByVal value As NortaNix.ColumnSort())
            Try
                If Not colColumns.ContainsKey(ColumnKey) Then colColumns.Add(ColumnKey, New Columns(ColumnKey))
                colColumns(ColumnKey).SearchColumnSorts = value
            Catch ex As Exception
                LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Same lazy-entry pattern: an unknown key reads as False, and the first write creates the
    ''' column entry.
    ''' </summary>
    Public Property Imported(ByVal ColumnKey As String) As Boolean
        Get
            Try
                If colColumns.ContainsKey(ColumnKey) Then Return colColumns(ColumnKey).Imported
            Catch ex As Exception
                LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
            End Try
            Return Nothing
        End Get
        Set(ByVal value As Boolean)
            Try
                If Not colColumns.ContainsKey(ColumnKey) Then colColumns.Add(ColumnKey, New Columns(ColumnKey))
                colColumns(ColumnKey).Imported = value
            Catch ex As Exception
                LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
            End Try
        End Set
    End Property

    ''' <summary>
    ''' In Maintenance style, previous values are kept per row in colPrev, keyed by the text of the
    ''' row's first visible cell. In every other style, one value is kept per column and GridRow is
    ''' not read. The getter returns "" when nothing is stored.
    ''' </summary>
    Public Property PreviousValue(ByVal GridStyle As GridStyles, ByVal GridRow As UltraGridRow, ByVal ColumnKey As String) As String
        Get
            Try
                If colColumns.ContainsKey(ColumnKey) Then
                    Select Case GridStyle
                        Case GridStyles.Maintenance
                            Dim strRowKey As String = MaintanceRowKey(GridRow)
                            ' Rows whose first visible cell shows the same text share one entry:
                            ' two rows both showing "A100" read and overwrite colPrev("A100").
                            If colColumns(ColumnKey).colPrev.ContainsKey(strRowKey) Then Return colColumns(ColumnKey).colPrev(strRowKey)
                        Case Else
                            Return colColumns(ColumnKey).PreviousValue
                    End Select
                End If
            Catch ex As Exception
                LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
            End Try
            Return ""
        End Get
        Set(ByVal value As String)
            Try
                ' An empty string is never stored, so an earlier previous value cannot be cleared
                ' by assigning "".
                If value <> "" Then
                    If Not colColumns.ContainsKey(ColumnKey) Then colColumns.Add(ColumnKey, New Columns(ColumnKey))
                    Select Case GridStyle
                        Case GridStyles.Maintenance
                            Dim strRowKey As String = MaintanceRowKey(GridRow)
                            ' A row with no visible column gives an empty key, and nothing is
                            ' stored for it.
                            If strRowKey = "" Then Exit Property
                            If Not colColumns(ColumnKey).colPrev.ContainsKey(strRowKey) Then
                                colColumns(ColumnKey).colPrev.Add(strRowKey, value)
                            Else
                                colColumns(ColumnKey).colPrev(strRowKey) = value
                            End If
                        Case Else
                            colColumns(ColumnKey).PreviousValue = value
                    End Select
                End If
            Catch ex As Exception
                LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Walks the cells in the row's Cells order and returns the text of the first cell whose column
    ''' is not hidden, or "" when every column is hidden.
    ''' </summary>
    Private Function MaintanceRowKey(ByVal GridRow As UltraGridRow) As String
        Dim cell As UltraGridCell
        For Each cell In GridRow.Cells
            If Not cell.Column.Hidden Then
                Return cell.Text
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Typed as Object so any cell value can be kept; a key never set returns Nothing.
    ''' </summary>
    Public Property DefaultValue(ByVal ColumnKey As String) As Object
        Get
            Try
                If colColumns.ContainsKey(ColumnKey) Then Return colColumns(ColumnKey).DefaultValue
            Catch ex As Exception
                LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
            End Try
            Return Nothing
        End Get
        Set(ByVal Value As Object)
            Try
                If Not colColumns.ContainsKey(ColumnKey) Then colColumns.Add(ColumnKey, New Columns(ColumnKey))
                colColumns(ColumnKey).DefaultValue = Value
            Catch ex As Exception
                LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
            End Try
        End Set
    End Property

    ''' <summary>
    ''' An unknown key reads as False.
    ''' </summary>
    Public Property ValidateCellErrors(ByVal ColumnKey As String) As Boolean
        Get
            Try
                If colColumns.ContainsKey(ColumnKey) Then Return colColumns(ColumnKey).ValidateCellErrors
            Catch ex As Exception
                LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
            End Try
            Return Nothing
        End Get
        Set(ByVal value As Boolean)
            Try
                If Not colColumns.ContainsKey(ColumnKey) Then colColumns.Add(ColumnKey, New Columns(ColumnKey))
                colColumns(ColumnKey).ValidateCellErrors = value
            Catch ex As Exception
                LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
            End Try
        End Set
    End Property

#End Region

#Region "Calendar Functions"

    ''' <summary>
    ''' Preselects the cell's date only when its text parses as a date between
    ''' SystemSettings.MinimumDate and MaximumDate; otherwise the calendar keeps whatever selection
    ''' it last had.
    ''' </summary>
    Private Sub CalendarShow(ByVal Cell As UltraGridCell)
        Dim iTop, iLeft, iHeight As Integer
        Try
            If Not bolCalendarInitialized Then CalendarInitialize()
            If IsDate(Cell.Text) _
            AndAlso (CDate(Cell.Text) >= SystemSettings.MinimumDate _
           And CDate(Cell.Text) <= SystemSettings.MaximumDate) Then
                calSuGrid.SelectionStart = CDate(Cell.Text)
                calSuGrid.SelectionEnd = calSuGrid.SelectionStart
            End If
            Dim elemRoot As UIElement
            elemRoot = Cell.GetUIElement(Me.ActiveRowScrollRegion, Me.ActiveColScrollRegion)
            ' A cell with no UI element in the active scroll regions is not on screen, so the
            ' calendar is not shown.
            If elemRoot Is Nothing Then Exit Sub
            ' The calendar belongs to the form, not the grid, so the cell's grid-relative
            ' rectangle is shifted by ParentLeft/ParentTop and the grid's own Location. For
            ' example, a cell at (40,60) with height 20, in a grid at (10,100) with zero parent
            ' offsets, puts the calendar at Left 50, Top 180, just under the cell.
            iLeft = elemRoot.RectInsideBorders.Location.X + ParentLeft(Me) + Me.Location.X
            iTop = elemRoot.RectInsideBorders.Location.Y + ParentTop(Me) + Me.Location.Y
            iHeight = elemRoot.RectInsideBorders.Height
            calSuGrid.Left = iLeft
            calSuGrid.Top = iTop + iHeight
            calSuGrid.Visible = True
            calSuGrid.BringToFront()
            ' Selecting the calendar gives it focus, so its KeyDown and LostFocus handlers below
            ' receive input. bolCalendarVisible is set last because those handlers ignore events
            ' while it is False.
            calSuGrid.TabIndex = Me.TabIndex
            calSuGrid.Select()
            bolCalendarVisible = True
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing before the calendar exists. Otherwise it clears the visible flag and hands
    ''' focus back to the grid.
    ''' </summary>
    Private Sub CalendarHide()
        Try
            If bolCalendarInitialized Then
                calSuGrid.Visible = False
                bolCalendarVisible = False
                Me.Focus()
            End If
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Reuses a calendar already on the parent form, so every grid on that form shares one
    ''' instance. Only the form's direct child controls are searched, and the name test ignores case
    ''' under Option Compare Text. If none is found, a new one is added.
    ''' </summary>
    Private Sub CalendarInitialize()
        Try
            For intI As Integer = 0 To Me.ParentForm.Controls.Count - 1
                If Me.ParentForm.Controls(intI).Name = "calSuGrid" Then
                    calSuGrid = New MonthCalendar
                    calSuGrid = ParentForm.Controls(intI)
                    bolCalendarInitialized = True
                    Exit Sub 'already added to form.
                End If
            Next
            CalendarAdd()
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The calendar is added to the parent form rather than to the grid, which is why CalendarShow
    ''' converts to form coordinates. A grid with no parent form fails here, the error is logged,
    ''' and the calendar stays uninitialized.
    ''' </summary>
    Private Sub CalendarAdd()
        Dim parentFrm As Form
        Try
            parentFrm = Me.ParentForm
            calSuGrid = New MonthCalendar
            ' Dates outside 1900 to 2099 cannot be picked.
            calSuGrid.MaxDate = #12/31/2099#
            calSuGrid.MinDate = #1/1/1900#
            calSuGrid.Name = "calSuGrid"
            calSuGrid.ShowTodayCircle = False
            calSuGrid.Visible = False
            parentFrm.Controls.Add(calSuGrid)
            bolCalendarInitialized = True
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Hides the calendar first, then writes SelectionStart as text through DateTime.ToString, so
    ''' the cell gets the current culture's date-and-time format. After that it runs
    ''' ValidationChange on the active cell. With no active cell, the write throws and the error is
    ''' logged.
    ''' </summary>
    Private Sub CalendarDateSelected()
        Try
            CalendarHide()
            Me.ActiveCell.Value = Me.calSuGrid.SelectionStart.ToString
            ValidationChange(Me.ActiveCell, "", Nothing)
            Me.ParentForm.Activate()
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub calSuEntry_DateSelected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles calSuGrid.DateSelected
        ' Events are ignored in the designer, while the form is closing, and whenever the calendar
        ' is not currently shown by CalendarShow.
        If Me.DesignMode = True Or ParentFormIsClosing() = True Then Exit Sub
        If bolCalendarVisible = False Then Exit Sub
        CalendarDateSelected()
    End Sub

    Private Sub calSuEntry_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles calSuGrid.KeyDown
        If Me.DesignMode = True Or ParentFormIsClosing() = True Then Exit Sub
        If bolCalendarVisible = False Then Exit Sub
        ' Return and Space accept the highlighted date. Escape closes the calendar without
        ' touching the cell.
        Select Case e.KeyValue
            Case Keys.Return, Keys.Space
                CalendarDateSelected()
            Case Keys.Escape
                CalendarHide()
        End Select
    End Sub

    Private Sub calSuEntry_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles calSuGrid.LostFocus
        If Me.DesignMode = True Or ParentFormIsClosing() = True Then Exit Sub
        ' Moving focus away closes the calendar without writing a date, the same as Escape.
        If bolCalendarVisible = False Then Exit Sub
        CalendarHide()
    End Sub

#End Region

    ''' <summary>
    ''' Nothing leaves every color unchanged. Otherwise OS theming is switched off and one packed
    ''' ARGB integer colors the grid body, caption, headers and row selectors; for example,
    ''' &amp;HFFFF0000 gives opaque red in all four.
    ''' </summary>
    Public Sub SetBackColor(ByVal BackColor As Integer?) Implements ISasControls.SetBackColor
        If BackColor Is Nothing Then Exit Sub
        Me.UseOsThemes = Infragistics.Win.DefaultableBoolean.False
        Me.DisplayLayout.Appearance.BackColor = System.Drawing.Color.FromArgb(BackColor.Value)
        Me.DisplayLayout.CaptionAppearance.BackColor = System.Drawing.Color.FromArgb(BackColor.Value)
        Me.DisplayLayout.Override.HeaderAppearance.BackColor = System.Drawing.Color.FromArgb(BackColor.Value)
        Me.DisplayLayout.Override.RowSelectorAppearance.BackColor = System.Drawing.Color.FromArgb(BackColor.Value)
    End Sub

#Region "Properties"

    ''' <summary>
    ''' Hidden from the designer's property grid even though it carries designer category and
    ''' description attributes.
    ''' </summary>
    <Browsable(False)> _
    <Category("DataExtended"), DefaultValue(0), Description("Usually the primary key of the main table.")> _
    Public Property BatchKey() As Integer
        Get
            Return intBatchKey
        End Get
        Set(ByVal Value As Integer)
            If intBatchKey <> Value Then
                intBatchKey = Value
            End If
        End Set
    End Property


    ''' <summary>
    ''' Exposed to ISasControls under this name and backed by the same field as BatchKeyFieldName,
    ''' so a write through either property is seen by both.
    ''' </summary>
    <Category("DataExtended"), DefaultValue(GetType(SU.Fields), "_none"), _
     Description("Usually the name of the primary key from the main table.")> _
    Public Property DataFieldName() As SU.Fields Implements ISasControls.DataFieldName
        Get
            Return intBatchKeyFieldName
        End Get
        Set(ByVal Value As SU.Fields)
            intBatchKeyFieldName = Value
        End Set
    End Property

    ''' <summary>
    ''' The batch key's field, the same field as DataFieldName.
    ''' </summary>
    <Category("DataExtended"), DefaultValue(GetType(SU.Fields), "_none")> _
    Public Property BatchKeyFieldName() As SU.Fields
        Get
            Return intBatchKeyFieldName
        End Get
        Set(ByVal Value As SU.Fields)
            intBatchKeyFieldName = Value
        End Set
    End Property

    Public Property BusLayer() As IBusiness Implements ISasControls.BusLayer
        Get
            Return mBusLayer
        End Get
        Set(ByVal Value As IBusiness)
            mBusLayer = Value
        End Set
    End Property

    Public Property DataGroup() As String Implements ISasControls.DataGroup
        Get
            Return strDataGroup
        End Get
        Set(ByVal Value As String)
            strDataGroup = Value
        End Set
    End Property

    <Category("DataExtended"), DefaultValue(GetType(SU.Tables), "_none"), _
     Description("Table Name used to populate field.")> _
    Public Property DataTableName() As SU.Tables
        Get
            Return intDataTableName
        End Get
        Set(ByVal Value As SU.Tables)
            intDataTableName = Value
        End Set
    End Property

    <Category("DataExtended"), DefaultValue(GetType(SU.AdditionalSelectInfo), "_none"), _
     Description("If the dataset returns multiple tables.")> _
    Public Property AdditionalSelectInfo() As SU.AdditionalSelectInfo
        Get
            Return intAdditionalSelectInfo
        End Get
        Set(ByVal Value As SU.AdditionalSelectInfo)
            intAdditionalSelectInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' PassToDataControl chooses the source. The getter reads either the linked data control's flag
    ''' or the grid's own. The setter always sets the grid's flag and also forwards to the data
    ''' control only when asked. For example, DataIsChanged(True) = True sets both, while
    ''' DataIsChanged = False clears only the grid's flag.
    ''' </summary>
    Public Property DataIsChanged(Optional ByVal PassToDataControl As Boolean = False) As Boolean
        Get
            If PassToDataControl Then
                Return DataControlDataIsChanged
            Else
                Return bolDataIsChanged
            End If
        End Get
        Set(ByVal Value As Boolean)
            bolDataIsChanged = Value
            If PassToDataControl Then
                DataControlDataIsChanged = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reads False when no SuDataControl is linked, since the getter then returns the Boolean
    ''' default. Writes are dropped while bolIgnoreDataChanged is True.
    ''' </summary>
    Private Property DataControlDataIsChanged() As Boolean
        Get
            If Me.SuDataControl IsNot Nothing Then
                Return dcSuDataControl.DataIsChanged
            Else
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Me.SuDataControl IsNot Nothing And Not bolIgnoreDataChanged Then
                dcSuDataControl.DataIsChanged = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Builds the name of the table to read from a dataset according to AdditionalSelectInfo. _none
    ''' gives "". DataTableName gives the table enum's name. FirstTableInDataset gives the name of
    ''' ds's first table, so ds must hold at least one table in that case. Any other choice gives
    ''' the info name alone when no table is set, or else the table name followed directly by the
    ''' info name, with no separator.
    ''' </summary>
    Public Function DatasetTableName(ByVal ds As DataSet) As String
        Select Case AdditionalSelectInfo
            Case AdditionalSelectInfo._none
                Return ""
            Case AdditionalSelectInfo.DataTableName
                Return DataTableName.ToString
            Case AdditionalSelectInfo.FirstTableInDataset
                Return ds.Tables(0).TableName
            Case Else
                If DataTableName = SU.Tables._none Then
                    Return AdditionalSelectInfo.ToString
                Else
                    Return DataTableName.ToString + AdditionalSelectInfo.ToString
                End If
        End Select
    End Function

    ''' <summary>
    ''' The getter ignores Reinitialize and returns the grid's current view. The setter clears
    ''' Initialized first when asked, then hands the view to the DataView overload with no column
    ''' filters.
    ''' </summary>
    Public Property DataView(ByVal Reinitialize As Boolean) As DataView
        Get
            Return dvGrid
        End Get
        Set(ByVal value As DataView)
            If Reinitialize Then Initialized = False
            DataView(CType(Nothing, NortaNix.ColumnFilter())) = value
        End Set
    End Property

    ''' <summary>
    ''' Sets the same view as DataView(False), so Initialized is left as it is.
    ''' </summary>
    Public Property SearchDataView() As DataView Implements ISasControls.SearchDataView
        Get
            Return dvGrid
        End Get
        Set(ByVal value As DataView)
            DataView(CType(Nothing, NortaNix.ColumnFilter())) = value
        End Set
    End Property

#End Region

#End Region

    ''' <summary>
    ''' The control's own text, for callers that read a text box's text through ISasControls.
    ''' </summary>
    Public ReadOnly Property TextBoxText() As String Implements ISasControls.TextBoxText
        Get
            Return Me.Text
        End Get
    End Property
End Class
