Option Compare Text

#Region "   Imports"
Imports NortaNix
Imports EVDEREL
Imports NortaNix.SharedFunctions
Imports NortaNix.Switches
Imports EVDEREL.EVDERELData
Imports EVDEREL.EVDERELStrings
Imports System.ComponentModel
Imports System.Data
Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports JalnoRen.Interfaces
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors
#End Region

Partial Public Class SuGrid
    Inherits UltraGrid
    Implements JalnoRen.Interfaces.ISasControls
    Implements System.ICloneable

    '   Ui element

    '   Number of columns to sort when grid is first filled

    '   The fields used to sort the data. Only used in User Formatting.

    '   Add new skipping the doop down
    Public Function DropDownControl( _
            BandIndex As Integer, _
            ValueMemberKey As String, _
            DisplayMemberKey As String, _
            ColumnWidth As Integer, _
            dv As DataView, _
            DropDownKey As String, _
            Required As Boolean) As suGridDropDown

        ' Passes Nothing so a new dropdown is created. The one-element key array lets
        ' ReferenceMemberKey(0) be read without an index error.
        Return DropDownControl( _
            Nothing, _
            BandIndex, ValueMemberKey, _
            DisplayMemberKey, _
            ColumnWidth, _
            dv, _
            DropDownKey, _
            Required, _
            New String() {""})

    End Function

    '   Add new dropdown or set properties on an existing dropdown
    Public Function DropDownControl( _
            ud As suGridDropDown, _
            BandIndex As Integer, _
            ValueMemberKey As String, _
            DisplayMemberKey As String, _
            ColumnWidth As Integer, _
            dv As DataView, _
            DropDownKey As String, _
            Required As Boolean) As suGridDropDown

        ' Same one-element key array as above, so ReferenceMemberKey(0) is always readable.
        Return DropDownControl( _
            ud, _
            BandIndex, _
            ValueMemberKey, _
            DisplayMemberKey, _
            ColumnWidth, _
            dv, _
            DropDownKey, _
            Required, _
            New String() {""})

    End Function

    '   Add new dropdown or set properties on an existing dropdown
    '       This function was replaced by suGridDropDown.KeyExists.
    Public Function DropDownControl( _
            ud As suGridDropDown, _
            BandIndex As Integer, _
            ValueMemberKey As String, _
            DisplayMemberKey As String, _
            ColumnWidth As Integer, _
            dv As DataView, _
            DropDownKey As String, _
            Required As Boolean, _
            ParamArray ReferenceMemberKey As String()) As suGridDropDown

        Try

            If ud Is Nothing Then
                ' A new dropdown is created only when none is passed in. An existing one is
                ' reconfigured in place and returned.
                ud = New suGridDropDown(Me, DropDownKey)
            End If

            ' With dv Nothing, the dropdown is returned with none of the properties below
            ' changed.
            With ud

                '   Only add columns if the dataview is set
                If dv IsNot Nothing Then

                    '   Reference to the ViewSearch for the SelectedDataRow method
                    .SearchDataView = dv

                    '   Set required
                    .Required = Required

                    .DisplayMember = DisplayMemberKey
                    .ValueMember = ValueMemberKey

                    '   Reference Member
                    If ReferenceMemberKey(0) <> Fields.idn.ToString Then
                        ' ReferenceMember is set only when the first key differs from the idn
                        ' field name. The comparison ignores case because of Option Compare
                        ' Text. An empty array throws here, and the catch below logs it.
                        .ReferenceMember = ReferenceMemberKey
                    End If

                    '   Set the visible position (will not position if it does not exist
                    '   or DisplayMemberKey is blank)
                    .ColumnVisiblePositionSet(DisplayMemberKey, 0)

                    '   Set initial appearence
                    .ColumnFormat()

                    '   Width
                    .ColumnWidth(DisplayMemberKey, ColumnWidth, BandIndex)

                End If

            End With

        Catch ex As Exception
            ' The dropdown is still returned after a logged error, with whatever setup
            ' finished before the failure.
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try

        Return ud

    End Function

    '   Get a reference to the DropDownControl on a column
    Public Function DropDownControl(BandIndex As Integer, ColumnKey As String) As suGridDropDown

        ' AndAlso stops at the first false test, so ValueList is never read for a missing
        ' column.
        If ColumnExists(ColumnKey, BandIndex) _
        AndAlso Not DisplayLayout.Bands(BandIndex).Columns(ColumnKey).ValueList Is Nothing _
        AndAlso TypeOf DisplayLayout.Bands(BandIndex).Columns(ColumnKey).ValueList Is suGridDropDown Then

            Return CType(DisplayLayout.Bands(BandIndex).Columns(ColumnKey).ValueList, suGridDropDown)

        End If

        Return Nothing

    End Function

    '   Find the data row in the DropDownControl of the cell
    Public Function DropDownRow(GridCell As UltraGridCell) As DataRow

        Try

            '   Data
            If Not GridCell Is Nothing Then
                ' DBNull cells skip every lookup and fall through to Nothing.
                If Not GridCell.Value Is DBNull.Value Then

                    '   Get the data view
                    Dim ColumnKey As String = GridCell.Column.Key
                    If Not GridCell.ValueListResolved Is Nothing _
                    AndAlso TypeOf (GridCell.ValueListResolved) Is suGridDropDown Then

                        Dim gdd = CType(GridCell.ValueListResolved, suGridDropDown)
                        If Not gdd Is Nothing Then
                            ' When the cell resolves to an suGridDropDown, its SelectedDataRow
                            ' answer is final, even when that answer is Nothing.
                            Return gdd.SelectedDataRow(GridCell.Value)
                        End If

                    End If

                    Dim vw As DataView
                    ' A separate DataView on the same table lets RowFilter be set without
                    ' changing the filter of the view it came from.
                    Dim dv As New DataView

                    vw = Nothing
                    If Not GridCell.ValueListResolved Is Nothing _
                    AndAlso TypeOf (GridCell.ValueListResolved) Is suGridDropDown Then
                        vw = CType(GridCell.ValueListResolved, suGridDropDown).SearchDataView
                    Else
                        vw = ColumnDataViewGet(GridCell.Column.Key)
                    End If

                    '   Look up the value in the view and find the single row using the primary key.
                    If Not vw Is Nothing Then

                        '   If no Pk then there is no record associated with this column
                        dv.Table = vw.Table

                        '   Validate the column name
                        If dv.Table.Columns.IndexOf(ColumnKey) < 0 Then

                            '   Alias could be on the column or the value lookup.
                            Dim gfd As NortaNix.SU.Fields = 0
                            Try
                                ' Enum.Parse throws when ColumnKey is not a Fields name. The
                                ' catch then blanks the key, so no row is returned.
                                gfd = [Enum].Parse(GetType(NortaNix.SU.Fields), ColumnKey)
                                If dv.Table.Rows.Count > 0 And BusLayer IsNot Nothing Then
                                    ' The alias is resolved against the first row of the
                                    ' table. An empty table blanks the key.
                                    ColumnKey = BusLayer.FieldAlias(Me, gfd, dv.Table.Rows(0))(0).ToString
                                Else
                                    ColumnKey = ""
                                End If
                            Catch ex As Exception
                                ColumnKey = ""
                            End Try

                        End If

                        '   This will fire an error if it is still not valid.
                        If dv.Table.Columns.IndexOf(ColumnKey) >= 0 Then

                            '   Build the filters
                            If ColumnKey > "" Then
                                ' The value goes through SQLExpression before it is joined to
                                ' the column name in the filter.
                                dv.RowFilter = ColumnKey & "=" & EVDERELData.SQLExpression(GridCell.Value)
                            End If

                            '   This should return at most one row.
                            If dv.Count > 0 Then
                                ' Only the first matching row is returned. Any later matches
                                ' are ignored.
                                Return dv.Item(0).Row
                            End If

                        End If

                    End If

                End If
            End If

        Catch ex As Exception
            ' Any lookup error is logged and the method returns Nothing.
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try

        '   Default
        Return Nothing

    End Function

    '   Parent Form. 2.1.17
    <Category("DataExtended"), _
    Browsable(False), _
    Description("The parent form. Set automatically on Get or can be overridden by program.")> _
    Overloads ReadOnly Property ParentForm As Form
        Get
            ' The form is looked up once and cached. In design mode, or while no form is
            ' found, the field stays Nothing and the lookup runs again on the next read.
            If Not DesignMode And frmParent Is Nothing Then
                frmParent = ParentControl(Me)
            End If
            Return frmParent
        End Get
    End Property

    '   The class implementing ISasForm, typically returns the parentform
    Public Property SasForm() As ISasForms Implements ISasControls.SasForm
        Get
            ' Only a form implementing ISasForms is cached. A value assigned through the
            ' setter takes precedence over the form lookup.
            If iSasForm Is Nothing AndAlso Not ParentForm Is Nothing Then
                If TypeOf (ParentForm) Is ISasForms Then
                    iSasForm = CType(ParentForm, ISasForms)
                End If
            End If
            Return iSasForm
        End Get
        Set(ByVal Value As ISasForms)
            iSasForm = Value
        End Set
    End Property

    '   Tells the parent form to disable things like the button bar.
    Private Sub ParentFormBusy(Busy As Boolean)
        If Not SasForm Is Nothing Then SasForm.FormBusy(Busy)
    End Sub

    '   True or false. Checks with the ParentForm whether it is busy.
    Private Function ParentFormIsBusy() As Boolean
        If Not SasForm Is Nothing Then Return SasForm.FormIsBusy
        ' Nothing converts to False here, so with no SasForm the form counts as not busy.
        Return Nothing
    End Function

    '   True or false. Checks with the ParentForm whether it is going to close.
    Private Function ParentFormIsClosing() As Boolean
        If Not SasForm Is Nothing Then Return SasForm.FormIsClosing
        ' Nothing converts to False, so with no SasForm the form counts as not closing.
        Return Nothing
    End Function

    '   Apply colors to a grouped grid
    Public Sub GroupByColors()
        Try

            '   Rows
            For i As Integer = 0 To Rows.Count - 1
                ' Only top-level group rows get DarkGray. Nested group rows get progressively
                ' lighter colours through the helper.
                If Rows(i).IsGroupByRow Then

                    '   Color
                    Rows(i).Appearance.BackColor = Drawing.Color.DarkGray

                    '   Set the rows under the band
                    GroupByColors(Rows(i), ColorFade(Drawing.Color.DarkGray))

                End If
            Next

        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    '   Helper function that intializes child rows
    Private Sub GroupByColors(row As UltraGridRow, RowColor As Drawing.Color)
        Try

            '   Check if not white or very close to it.
            If RowColor.A > 250 And RowColor.B > 250 And RowColor.R > 250 And RowColor.G > 250 Then Exit Sub

            '   ChildBands
            For Each band As UltraGridChildBand In row.ChildBands
                ' Recursion goes one group-by nesting level per call. Ordinary data rows are
                ' left uncoloured.
                For j As Integer = 0 To band.Rows.Count - 1
                    If band.Rows(j).IsGroupByRow Then

                        '   Color
                        band.Rows(j).Appearance.BackColor = RowColor

                        '   Set the rows under the band
                        GroupByColors(band.Rows(j), ColorFade(RowColor))

                    End If
                Next
            Next

        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    '   Fade colors on an alupled by grid
    Private Function ColorFade(ColorToFade As Drawing.Color) As Drawing.Color

        '   Set
        Dim A As Integer = ColorToFade.A
        Dim R As Integer = ColorToFade.R
        Dim G As Integer = ColorToFade.G
        Dim B As Integer = ColorToFade.B

        '   Increment
        If A < 235 Then A += 20
        ' A channel under 235 gains 20, so no result exceeds 254 and FromArgb never gets more
        ' than 255. DarkGray's 169 fades to 189, 209, 229, 249 and then stays at 249.
        If R < 235 Then R += 20
        If G < 235 Then G += 20
        If B < 235 Then B += 20

        '   Return
        Return Drawing.Color.FromArgb(A, R, G, B)

    End Function

    '   Set group by
    Public Sub GroupByInitialize(DescriptionMask As String, HideGroupBox As Boolean, HideGroupByColumn As Boolean)
        Try
            With DisplayLayout
                If HideGroupBox Then
                    ' A hidden box takes priority. The compact style is applied only when the
                    ' box is shown.
                    .GroupByBox.Hidden = True
                Else
                    .GroupByBox.Style = GroupByBoxStyle.Compact
                End If
                .ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
                .ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
            End With
            With DisplayLayout.Override
                .GroupByRowDescriptionMask = DescriptionMask
                .GroupByRowInitialExpansionState = GroupByRowInitialExpansionState.Expanded
                If Not HideGroupByColumn Then
                    ' GroupByColumnsHidden is set only when the column should show. Otherwise
                    ' the Override value is left as it was.
                    .GroupByColumnsHidden = DefaultableBoolean.False
                End If
                .GroupBySummaryDisplayStyle = GroupBySummaryDisplayStyle.SummaryCells
            End With

        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    '   GroupBy Summary Initialize
    Public Sub GroupBySummariesInitialize()
        ' Defaults to showing summaries in the group-by rows.
        GroupBySummariesInitialize(SummaryDisplayAreas.InGroupByRows)
    End Sub

    '   GroupBy Summary Initialize
    Public Sub GroupBySummariesInitialize(SummaryDisplayArea As SummaryDisplayAreas)
        Try
            With DisplayLayout.Override
                .SummaryDisplayArea = SummaryDisplayArea
                .SummaryValueAppearance.FontData.Bold = DefaultableBoolean.True
                .SummaryValueAppearance.TextHAlign = HAlign.Right
                .SummaryValueAppearance.BackColor = Drawing.Color.White
                .SummaryValueAppearance.ForeColor = Drawing.Color.Black
            End With

        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Public Sub GroupBySummaryAdd(ColumnKey As String)

        ' Defaults to band 0. The format adds thousands separators and two decimals, so 1234.5
        ' shows as 1,234.50 and 0.5 shows as .50, with no leading zero.
        GroupBySummaryAdd(ColumnKey, "{0:#,###.00}", 0)

    End Sub

    Public Sub GroupBySummaryAdd(ColumnKey As String, DisplayFormat As String)

        GroupBySummaryAdd(ColumnKey, DisplayFormat, 0)

    End Sub

    '   GroupBy summaries add.
    Public Sub GroupBySummaryAdd(ColumnKey As String, DisplayFormat As String, BandIndex As Integer)
        Try
            If Not ColumnExists(ColumnKey, BandIndex) Then Exit Sub

            '   Add
            If DisplayLayout.Bands(BandIndex).Summaries.IndexOf(ColumnKey) < 0 Then
                Dim sSet As Infragistics.Win.UltraWinGrid.SummarySettings = _
                    DisplayLayout.Bands(BandIndex).Summaries.Add(ColumnKey, _
                    Infragistics.Win.UltraWinGrid.SummaryType.Sum, _
                    DisplayLayout.Bands(BandIndex).Columns(ColumnKey))
                sSet.DisplayFormat = DisplayFormat
            End If

        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    '   GroupBy boolean summaries add.
    Public Sub GroupByBooleanSummaryAdd(ColumnKey As String, BandIndex As Integer)
        Try
            If Not ColumnExists(ColumnKey, BandIndex) Then Exit Sub

            ' There is no existing-key check here, unlike GroupBySummaryAdd, so every call
            ' reaches Summaries.Add.
            Dim sSet As Infragistics.Win.UltraWinGrid.SummarySettings = _
                DisplayLayout.Bands(BandIndex).Summaries.Add(ColumnKey, _
                Infragistics.Win.UltraWinGrid.SummaryType.Minimum, _
                DisplayLayout.Bands(BandIndex).Columns(ColumnKey))
            sSet.DisplayFormat = "{0}"

        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    '   Move to the first child row of the current row.
    Public Function GetChildRow(row As Infragistics.Win.UltraWinGrid.UltraGridRow) As Infragistics.Win.UltraWinGrid.UltraGridRow

        Try

            ' An empty grid gives Nothing. Any exception, such as a Nothing row or a child
            ' band with no rows, is swallowed and also gives Nothing.
            If DisplayLayout.Rows.Count = 0 Then Return Nothing

            ' The call recurses, so the result is the deepest row reached by always taking the
            ' first row of the first child band, not the immediate child.
            If row.HasChild() Then
                row = GetChildRow(row.ChildBands(0).Rows(0))
            End If

            '   Done
            Return row

        Catch ex As Exception
        End Try

        Return Nothing
    End Function

    '   Move to the last child row of the selected row.
    Public Function GetLastChildRow(row As Infragistics.Win.UltraWinGrid.UltraGridRow) As Infragistics.Win.UltraWinGrid.UltraGridRow

        Try

            If DisplayLayout.Rows.Count = 0 Then Return Nothing

            ' GetChildRow already descends. The loop repeats only while the row it returns
            ' still reports a child.
            While row.HasChild
                row = GetChildRow(row.ChildBands(0).Rows(0))
            End While

            '   Done
            Return row

        Catch ex As Exception
        End Try

        Return Nothing

    End Function

    '   Move to the parent row of the selected row
    Public Function GetParentRow(row As Infragistics.Win.UltraWinGrid.UltraGridRow) As Infragistics.Win.UltraWinGrid.UltraGridRow

        Try

            If DisplayLayout.Rows.Count = 0 Then Return Nothing

            If row.HasParent() Then
                ' The call recurses to the top-level ancestor. A top-level row is returned
                ' unchanged.
                row = GetParentRow(row.ParentRow)
            End If

            '   Done
            Return row

        Catch ex As Exception
        End Try

        Return Nothing

    End Function

#Region "           Sort"

    '   Sort columns
    Public Sub ColumnSort(ParamArray ColumnSorts() As NortaNix.ColumnSort)
        Try
            ' Only band 0 is affected. Keys without a matching column are skipped silently.
            For Each cs As NortaNix.ColumnSort In ColumnSorts
                If ColumnExists(cs.ColumnKey) Then
                    DisplayLayout.Bands(0).Columns(cs.ColumnKey).SortIndicator = cs.SortIndicator
                End If
            Next
            ' Scrolling to the top keeps the start of the newly sorted rows in view.
            ActiveRowScrollRegion.Scroll(RowScrollAction.Top)
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    '   Sort on first columns, but not the 'Selected' column
    Public Sub ColumnSort(ColumnsToSort As Integer)
        ColumnSort(ColumnsToSort, 0, False)
    End Sub

    '   Sort on first columns, but not the 'Selected' column
    Public Sub ColumnSort(ColumnsToSort As Integer, BandIndex As Integer)
        ColumnSort(ColumnsToSort, BandIndex, False)
    End Sub

    '   Sort on first columns, but not the 'Selected' column
    Public Sub ColumnSort(ColumnsToSort As Integer, BandIndex As Integer, SkipFirst As Boolean)

        Dim ColumnCount As Integer
        Dim Pos As Integer

        Try


            '   Set
            ColumnCount = 0

            '   Clear existing
            DisplayLayout.Bands(BandIndex).SortedColumns.Clear()

            ' Columns are walked by position. A Pos below 0 means that slot has no column, and
            ' it is skipped.
            For aCount As Integer = 0 To DisplayLayout.Bands(BandIndex).Columns.Count - 1

                '   Find it
                Pos = ColumnIndex(aCount, BandIndex)
                If Pos >= 0 Then

                    With DisplayLayout.Bands(BandIndex).Columns(Pos)

                        If Not .Hidden Then

                            Select Case .Key
                                ' Delete and Add button columns are never sorted and do not
                                ' count toward ColumnsToSort. Select Case matching ignores
                                ' case because of Option Compare Text.
                                Case SpecialColumnKeys.DeleteButton.ToString
                                Case SpecialColumnKeys.AddButton.ToString
                                Case SpecialColumnKeys.Selected.ToString
                                    ' The Selected column is sorted descending and counted
                                    ' only when SortSelected is on.
                                    If SortSelected Then
                                        .SortIndicator = SortIndicator.Descending
                                        ColumnCount += 1

                                        '   Done?
                                        If ColumnCount = ColumnsToSort Then Exit For
                                    End If
                                ' Keys ending in "Key" are skipped only before Initialized.
                                ' After that they sort like any other column. EndsWith here is
                                ' a case-sensitive String method.
                                Case Else

                                    '   Skip the key.
                                    If .Key.EndsWith("Key") And Not Initialized Then
                                    ElseIf SkipFirst Then

                                        '   skip 1
                                        SkipFirst = False

                                    Else

                                        '   increment
                                        .SortIndicator = SortIndicator.Ascending
                                        ' The count is compared with =, so a ColumnsToSort of
                                        ' 0 or less never matches and every eligible visible
                                        ' column gets sorted.
                                        ColumnCount += 1

                                        '   Done?
                                        If ColumnCount = ColumnsToSort Then Exit For

                                    End If

                            End Select

                        End If

                    End With

                End If

            Next

            '   Sort the rows
            ActiveRowScrollRegion.Scroll(RowScrollAction.Top)

        Catch ex As Exception
            ' Any error is logged. Columns sorted before the failure keep their sort
            ' indicators.
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    '   Sort the first X columns when grid is first loaded.
    <Category("Sort")> _
         <DefaultValue(False)> _
         <Description("Sort on the Selected column when sorting the first X columns")> _
         Public Property SortSelected() As Boolean
        Get
            Return bolSortSelected
        End Get
        Set(ByVal Value As Boolean)
            bolSortSelected = Value
        End Set
    End Property

    '   Sort the first X columns when grid is first loaded.
    <Category("Sort")> _
         <DefaultValue(3)> _
         <Browsable(True)> _
         <Description("Number of columns to sort when grid first loads")> _
         Public Property SortColumns() As Integer
        Get
            ' DefaultValue only affects designer serialisation. The field starts at 0 until it
            ' is set.
            Return intSortColumns
        End Get
        Set(ByVal Value As Integer)
            intSortColumns = Value
        End Set
    End Property

    '   Sort fields. Only used to help build the dataview in FillGrid.
    <Category("Sort")> _
         <DefaultValue("")> _
         <Browsable(True)> _
         <Description("The sort fields used when selecting from the dataview, or for user formattted screens.")> _
    Public Property SortFields() As String
        Get
            Return strSortFields
        End Get
        Set(ByVal Value As String)
            strSortFields = Value
        End Set
    End Property

    '   Sort the grid using the fields.
    <Category("Sort")> _
    Public Property SortFields(ExecuteSort As Boolean) As String
        Get
            Return strSortFields
        End Get
        Set(ByVal Value As String)
            ' This shares storage with SortFields. SortGrid runs only when ExecuteSort is
            ' True.
            strSortFields = Value
            If ExecuteSort Then
                SortGrid()
            End If
        End Set
    End Property

    '   Add references to the sorted collection
    Public Sub SortedColumnsAdd(ColumnKey As String, Optional BandIndex As Integer = 0, _
                                Optional Descending As Boolean = False, Optional GroupBy As Boolean = False)
        Try
            If ColumnExists(ColumnKey, BandIndex) Then
                With DisplayLayout.Bands(BandIndex)
                    ' A column already in SortedColumns keeps its existing direction and
                    ' group-by setting. Errors here are swallowed without logging.
                    If .SortedColumns.IndexOf(ColumnKey) < 0 Then
                        .SortedColumns.Add(ColumnKey, Descending, GroupBy)
                    End If
                End With
            End If

        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "           Interface: ISasControls"

    ''' <summary>
    ''' Always False. The setter ignores the value it is given.
    ''' </summary>
    Public Overloads Property AcceptsReturn() As Boolean Implements ISasControls.AcceptsReturn
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property
    Public ReadOnly Property ControlName() As String Implements ISasControls.ControlName
        Get
            Return MyBase.Name
        End Get
    End Property
    ''' <summary>
    ''' The busy flag is cleared before focusing, so the form's menu is usable again whether or
    ''' not the positioning below succeeds.
    ''' </summary>
    Public Sub ControlFocus() Implements ISasControls.ControlFocus

        '   Re-enable menu.
        If Not SasForm Is Nothing Then SasForm.FormBusy(False)

        '   Grids do no work immediately out of the box, or after initialization, clicking in the active
        '   row (or forgetting to click into the grid) will require a mouse move to work properly.
        Focus()

        '   Position on the first column of the first row
        If Editable Then SearchGridPartial("")

    End Sub

    Public Sub DataSave(ByVal dr As System.Data.DataRow) Implements ISasControls.DataSave

    End Sub

    Public Property Hidden() As Boolean Implements ISasControls.Hidden
        Get
            Return bolHidden
        End Get
        Set(ByVal value As Boolean)
            bolHidden = value
        End Set
    End Property

    ''' <summary>
    ''' Always False. The setter ignores the value it is given.
    ''' </summary>
    Public Property IDColumn() As Boolean Implements ISasControls.IDColumn
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    ''' <summary>
    ''' Always False, so validation is never skipped for this control. The setter ignores the
    ''' value.
    ''' </summary>
    Public Property IgnoreValidate() As Boolean Implements ISasControls.IgnoreValidate
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property
    Public ReadOnly Property LabelText() As String Implements ISasControls.LabelText
        Get
            ' The friendly table name is used only when Text is empty and DataTableName is not
            ' zero.
            If Me.Text = "" And DataTableName <> 0 Then
                Return EVDEREL.EVDERELStrings.FriendlyName(DataTableName.ToString)
            Else
                Return Me.Text
            End If
        End Get
    End Property
    Public Property Repeat() As Boolean Implements ISasControls.Repeat
        Get
            Return bolRepeat
        End Get
        Set(ByVal Value As Boolean)
            bolRepeat = Value
        End Set
    End Property

#Region "               Property: Required"

    ''' <summary>
    ''' Always False. The setter ignores the value it is given.
    ''' </summary>
    Public Property Required() As Boolean Implements ISasControls.Required
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

#End Region

#Region "               Property: TextFieldName"

    ''' <summary>
    ''' Always 0. The setter ignores the value it is given.
    ''' </summary>
    Public Property TextFieldName() As NortaNix.SU.Fields Implements ISasControls.TextFieldName
        Get
            Return 0
        End Get
        Set(ByVal value As NortaNix.SU.Fields)

        End Set
    End Property

#End Region

#Region "           Help"

    Public Function GetHelpTopic(ByVal CallingFormText As String, ByVal HelpPrefix As String) As String _
        Implements ISasControls.GetHelpTopic

        ' strHelpTopic starts as Nothing, and Nothing = "" is True in VB, so an unset override
        ' falls back to the computed topic.
        If strHelpTopic = "" Then

            '   If no override, work it out from calling formtext and the label.
            Return ContextSensitiveHelpTopic(CallingFormText, HelpPrefix, Me.Text.Trim() & "_List")

        End If

        '   Return the override
        Return strHelpTopic

    End Function

    <Category("Help"), _
    DefaultValue(""), _
    Browsable(True), _
    Description("Override help topic if not defaulting to Screen Name plus Label.")> _
    Public Property OverrideHelpTopic() As String
        Get
            Return strHelpTopic
        End Get
        Set(ByVal Value As String)
            strHelpTopic = Value
        End Set
    End Property

#End Region

#End Region

#Region "           Screen Control Handling"

    '   Resize and/or re-position a control that needs to change when the screen changes
    '   dimensions. Used in the non-docking version of SAS.
    Public Sub FixPosition() Implements ISasControls.FixPosition

        '   Formulate the width so it's not more than the parent
        If (Parent.Width - Left - 2) > 0 _
        And (Anchor And AnchorStyles.Right) = AnchorStyles.Right Then
            ' A 2-pixel margin is kept, and the control only resizes when anchored right. For
            ' example, Parent.Width 800 and Left 10 give Width 788.
            Width = Parent.Width - Left - 2
        End If
        If (Parent.Height - Top - 2) > 0 _
        And (Anchor And AnchorStyles.Bottom) = AnchorStyles.Bottom Then
            ' Same 2-pixel margin for height, applied only when anchored to the bottom.
            Height = Parent.Height - Top - 2
        End If

    End Sub

    '   Resize and/or re-position a control that needs to change when the screen changes
    '   dimensions. Used in the container version of SAS.
    Public Sub FixPosition(RightBorder As Integer, BottomBorder As Integer)

        '   Position to not hit the margin
        If RightBorder > 0 AndAlso RightBorder - Left - 2 > 0 Then
            ' Anchoring is not checked in this branch. RightBorder 600 with Left 10 gives
            ' Width 588.
            Width = RightBorder - Left - 2
        Else
            If (Parent.Width - Left - 2) > 0 _
            And (Anchor And AnchorStyles.Right) = AnchorStyles.Right Then
                Width = Parent.Width - Left - 2
            End If
        End If
        If BottomBorder > 0 AndAlso BottomBorder - Top - 2 > 0 Then
            ' Anchoring is not checked in this branch. BottomBorder 500 with Top 20 gives
            ' Height 478.
            Height = BottomBorder - Top - 2
        Else
            If (Parent.Height - Top - 2) > 0 _
            And (Anchor And AnchorStyles.Bottom) = AnchorStyles.Bottom Then
                Height = Parent.Height - Top - 2
            End If
        End If


    End Sub

#End Region

    Public Function GetUIElement() As UIElement

        ' Returns whatever is in aUIElementHover, which is Nothing until assigned.
        Return aUIElementHover

    End Function

End Class
