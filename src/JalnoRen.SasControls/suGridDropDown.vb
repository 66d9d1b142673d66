' A drop-down combo that lists rows from a DataView and serves as the cell editor of a parent
' SuGrid. When the user closes it on a row, it writes that row's value-member cell into the grid's
' active cell and runs the grid's post-edit validation. Most interface members either forward to
' the parent grid (BusLayer, DataGroup, SasForm, OwnerName) or store a local flag. Column helpers
' act on band 0 and first check the column with ColumnExists. Filters live in a SavedFilters
' snapshot: SaveFilters refreshes it after programmatic or user changes, and FilterGrid() replays
' it, while bolInFilterEvents keeps the change handler from reacting to the class's own filter
' edits.
Option Explicit On
Option Strict On
Option Compare Text

Imports Infragistics.Win.UltraWinGrid
Imports System.Reflection

<CLSCompliant(False)> _
Public Class suGridDropDown
    Inherits Infragistics.Win.UltraWinGrid.UltraCombo
    Implements Interfaces.ISasControls
    Private bolAutoResizeHeaders As Boolean = True
    Private bolAllowUserSort As Boolean = True
    Private bolAllowFiltering As Boolean = True
    Private bolHidden As Boolean = False
    ''' <summary>
    ''' True only while this class changes filters itself, so AfterRowFilterChanged ignores those
    ''' changes; every method that sets it resets it in a Finally block.
    ''' </summary>
    Private bolInFilterEvents As Boolean = False
    Private bolRequired As Boolean = True
    ''' <summary>
    ''' Set only by the two-argument constructor; while it is Nothing, the forwarding properties
    ''' return Nothing or "" and AfterCloseUp does nothing.
    ''' </summary>
    Private grdParentControl As SasControls.SuGrid
    ''' <summary>
    ''' Also bound as the control's DataSource by the SearchDataView setter; lookups build a new
    ''' DataView over its Table, so this view's own RowFilter does not narrow lookups.
    ''' </summary>
    Private dvSource As DataView = Nothing
    Private strHelpTopic As String = ""
    Private strKey As String = ""
    ''' <summary>
    ''' Starts as a one-element array, so element 0 can be read before any member is set; it becomes
    ''' Nothing only if a caller assigns Nothing through ReferenceMember.
    ''' </summary>
    Private strReferenceMember As String() = New String(0) {""}
    Private iAllowColMoving As AllowColMoving = AllowColMoving.Default
    ''' <summary>
    ''' Holds the conditions of all band-0 column filters; SaveFilters replaces the whole list and
    ''' FilterGrid() adds its conditions back to the grid.
    ''' </summary>
    Private SavedFilters As New List(Of FilterCondition)
    ''' <summary>
    ''' Captured when the custom filter dialog opens and cleared by AfterRowFilterChanged once a
    ''' change has been saved.
    ''' </summary>
    Private CustomRowFiltersDialog As CustomRowFiltersDialog

    ''' <summary>
    ''' Leaves the parent grid unset, so grid-forwarding members return their empty defaults and
    ''' close-up does not write to any grid.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Ties this drop-down to the grid whose active cell receives the chosen value, under the key
    ''' exposed by DropDownKey.
    ''' </summary>
    Public Sub New(ByVal ParentControl As SasControls.SuGrid, ByVal DropDownKey As String)
        MyBase.New()
        grdParentControl = ParentControl
        strKey = DropDownKey
    End Sub

    Public Property DropDownKey() As String
        Get
            Return strKey
        End Get
        Set(ByVal value As String)
            strKey = value
        End Set
    End Property

    ''' <summary>
    ''' Replaces the array with a new single-element array, e.g. "Code" gives {"Code"}.
    ''' </summary>
    Public Sub SetReferenceMember(ByVal value As String)
        strReferenceMember = New String() {value}
    End Sub

    ''' <summary>
    ''' Gets and sets the array reference itself, so a caller that changes an element changes this
    ''' control's reference member.
    ''' </summary>
    Public Property ReferenceMember() As String()
        Get
            Return strReferenceMember
        End Get
        Set(ByVal value As String())
            strReferenceMember = value
        End Set
    End Property

    ''' <summary>
    ''' Also unhides the column; a key missing from band 0 is ignored without error.
    ''' </summary>
    Public Sub ColumnVisiblePositionSet(ByVal ColumnKey As String, ByVal VisiblePosition As Integer)
        If ColumnExists(ColumnKey, 0) Then
            Me.DisplayLayout.Bands(0).Columns(ColumnKey).Hidden = False
            Me.DisplayLayout.Bands(0).Columns(ColumnKey).Header.VisiblePosition = VisiblePosition
        End If
    End Sub

    ''' <summary>
    ''' Returns False when the column is missing from band 0 or when setting the caption throws.
    ''' </summary>
    Public Function ColumnHeader(ByVal ColumnKey As String, ByVal ColumnHeading As String) As Boolean
        If Not ColumnExists(ColumnKey, 0) Then Return False

        Try
            Me.DisplayLayout.Bands(0).Columns(ColumnKey).Header.Caption = ColumnHeading
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function ColumnHide(ByVal ColumnKey As String, Optional ByVal Hide As Boolean = True) As Boolean
        If Not ColumnExists(ColumnKey, 0) Then Return False

        Try
            Me.DisplayLayout.Bands(0).Columns(ColumnKey).Hidden = Hide
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Applies the standard band-0 layout. The margin is 2, or 5 when filtering is allowed. Sorting
    ''' by header click and row filtering are switched on only when the matching property is True.
    ''' Any exception is logged, not rethrown.
    ''' </summary>
    Public Sub ColumnFormat()
        Try
            Dim iMargin As Integer = 2
            If AllowFiltering Then iMargin += 3
            ' Passes the current row count, so the outcome depends on rows already being bound
            ' when this is called.
            SharedFunctions.ColumnFormat(Me.DisplayLayout.Bands(0), AllowUserSort, Me.Rows.Count, Me.Font, bolAutoResizeHeaders, iMargin)
            Me.DisplayLayout.Override.WrapHeaderText = Infragistics.Win.DefaultableBoolean.True
            If AllowUserSort Then Me.DisplayLayout.Override.HeaderClickAction = HeaderClickAction.SortMulti
            If AllowFiltering Then Me.DisplayLayout.Override.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.True
            ' A Default setting is not left to the grid; it becomes NotAllowed, so columns can
            ' move only when AllowColMoving is set explicitly.
            If AllowColMoving = AllowColMoving.Default Then
                Me.DisplayLayout.Override.AllowColMoving = AllowColMoving.NotAllowed
            Else
                Me.DisplayLayout.Override.AllowColMoving = AllowColMoving
            End If
            ' Runs after the layout settings above have been applied to the control.
            If BusLayer IsNot Nothing Then BusLayer.SetControlProperties(Me)
        Catch ex As Exception
            LogSystemException(Me, ex, MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Only widens. A column 80 wide asked for 100 becomes 100, while one 120 wide stays 120.
    ''' </summary>
    Public Function ColumnWidth(ByVal ColumnKey As String, ByVal Width As Integer, ByVal BandIndex As Integer) As Boolean
        If Not ColumnExists(ColumnKey, BandIndex) Then Return False

        Try
            With Me.DisplayLayout.Bands(BandIndex).Columns(ColumnKey)
                If .Width < Width Then .Width = Width
            End With
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A key of "" or a band index at or past the band count gives False without touching the grid.
    ''' A negative index passes that test, and the exception it raises is logged and returned as
    ''' False.
    ''' </summary>
    Public Function ColumnExists(ByVal ColumnKey As String, ByVal BandIndex As Integer) As Boolean
        If ColumnKey = "" Or Me.DisplayLayout.Bands.Count <= BandIndex Then Return False

        Try
            Return Me.DisplayLayout.Bands(BandIndex).Columns.IndexOf(ColumnKey) >= 0
        Catch ex As Exception
            LogSystemException(Me, ex, MethodBase.GetCurrentMethod().Name, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Walks visible positions 0, 1, 2 … and marks each non-hidden column ascending until
    ''' ColumnsToSort columns are marked. For example, with 2 requested and position 0 hidden, the
    ''' columns at positions 1 and 2 are sorted. A value of 0 or less never matches the count, so
    ''' every visible column is marked.
    ''' </summary>
    Public Sub ColumnSort(ByVal ColumnsToSort As Integer)
        Dim iPosition As Integer
        Dim iIndex As Integer

        Try
            'Initialize
            iPosition = 0

            ' loop thru the columns in the grid to set sorting order
            For iIndex = 0 To Me.DisplayLayout.Bands(0).Columns.Count - 1
                ' Maps the visible position to a column index; a position with no column gives -1
                ' and is skipped.
                Dim iColIndex As Integer = ColumnIndex(iIndex, 0)
                If iColIndex >= 0 Then
                    With Me.DisplayLayout.Bands(0).Columns(iColIndex)
                        If Not .Hidden Then
                            .SortIndicator = SortIndicator.Ascending
                            iPosition += 1
                            If iPosition = ColumnsToSort Then Exit For
                        End If
                    End With
                End If
            Next
            ' Scrolls to the last row after the sort is applied.
            Me.ActiveRowScrollRegion.Scroll(RowScrollAction.LastRow)
        Catch ex As Exception
            LogSystemException(Me, ex, MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Linear scan of the band's columns for the one whose header sits at the given visible
    ''' position; -1 when none does or when the band lookup throws.
    ''' </summary>
    Public Function ColumnIndex(ByVal VisiblePosition As Integer, ByVal BandIndex As Integer) As Integer
        Try
            Dim ColumnEnumerator As ColumnEnumerator = Me.DisplayLayout.Bands(BandIndex).Columns.GetEnumerator
            Dim column As UltraGridColumn

            While ColumnEnumerator.MoveNext
                column = ColumnEnumerator.Current
                If column.Header.VisiblePosition = VisiblePosition Then
                    Return column.Index
                End If
            End While

            Return -1
        Catch ex As Exception
            LogSystemException(Me, ex, MethodBase.GetCurrentMethod().Name, "")
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Unlike the visible-position overload, a failure here returns -1 without logging.
    ''' </summary>
    Public Function ColumnIndex(ByVal ColumnKey As String, ByVal BandIndex As Integer) As Integer
        Try
            Return Me.DisplayLayout.Bands(BandIndex).Columns.IndexOf(ColumnKey)
        Catch
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Finds the first row whose value member equals KeyValue. It filters a fresh view on
    ''' "&lt;ValueMemberResolved&gt;=" followed by the SQLExpression text of the key. Nothing is
    ''' returned for a null or DBNull key, a missing view or table, no match, or any exception.
    ''' </summary>
    Public Function SelectedDataRow(ByVal KeyValue As Object) As DataRow
        Try
            If KeyValue Is Nothing OrElse KeyValue Is DBNull.Value Then
            Else
                If Me.SearchDataView IsNot Nothing AndAlso Me.SearchDataView.Table IsNot Nothing Then
                    ' A separate view keeps the bound view's filter and position untouched by the
                    ' lookup.
                    Dim dv As New DataView(SearchDataView.Table)
                    dv.RowFilter = Me.ValueMemberResolved & "=" & EVDEREL.EVDERELData.SQLExpression(KeyValue)
                    If dv.Count > 0 Then Return dv(0).Row
                End If
            End If
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Same lookup as SelectedDataRow, but it matches on the display member. With no
    ''' SearchDataView, reading its Table throws, and that exception is swallowed so the result is
    ''' Nothing.
    ''' </summary>
    Public Function SelectedDataRowByDisplayMember(ByVal DisplayMemberValue As Object) As DataRow
        Try
            Dim dv As New DataView
            dv.Table = SearchDataView.Table
            dv.RowFilter = Me.DisplayMemberResolved & "=" & EVDEREL.EVDERELData.SQLExpression(DisplayMemberValue)
            If dv.Count > 0 Then Return dv(0).Row
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' A missing column or a failed assignment is ignored silently, with no logging.
    ''' </summary>
    Public Sub SetColumnFormat(ByVal ColumnKey As String, ByVal FormatString As String, Optional ByVal BandIndex As Integer = 0)
        Try
            If Not ColumnExists(ColumnKey, BandIndex) Then Exit Sub

            With Me.DisplayLayout.Bands(BandIndex)
                .Columns(ColumnKey).Format = FormatString
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reverse lookup from a display value to its value member. When several rows share the display
    ''' value, the first row the unsorted view yields wins. Errors and no match return Nothing.
    ''' </summary>
    Public Function GetValueMemberValue(ByVal DisplayMemberValue As Object) As Object
        Try
            Dim dv As New DataView
            dv.Table = SearchDataView.Table
            dv.RowFilter = Me.DisplayMemberResolved & "=" & EVDEREL.EVDERELData.SQLExpression(DisplayMemberValue)
            If dv.Count > 0 Then Return dv(0).Item(Me.ValueMemberResolved)
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    <System.ComponentModel.Category("BehaviorExtended"), _
      System.ComponentModel.Browsable(True), _
      System.ComponentModel.Description("Allows user to move the column."), _
      System.ComponentModel.DefaultValue(GetType(AllowColMoving), "Default")> _
    Public Property AllowColMoving() As AllowColMoving
        Get
            Return iAllowColMoving
        End Get
        Set(ByVal value As AllowColMoving)
            iAllowColMoving = value
        End Set
    End Property

    <System.ComponentModel.Category("BehaviorExtended"), _
      System.ComponentModel.Browsable(True), _
      System.ComponentModel.Description("The filter will be enabled in the column headings."), _
      System.ComponentModel.DefaultValue(True)> _
    Public Property AllowFiltering() As Boolean
        Get
            Return bolAllowFiltering
        End Get
        Set(ByVal Value As Boolean)
            bolAllowFiltering = Value
        End Set
    End Property

    <System.ComponentModel.Category("BehaviorExtended"), _
      System.ComponentModel.Browsable(True), _
      System.ComponentModel.Description("Set to False to disable column sorting when the user clicks."), _
      System.ComponentModel.DefaultValue(True)> _
    Public Property AllowUserSort() As Boolean
        Get
            Return bolAllowUserSort
        End Get
        Set(ByVal Value As Boolean)
            bolAllowUserSort = Value
        End Set
    End Property

    ''' <remarks>We do not need to fill this one up, but it needs to be declared because the interface said so.</remarks>
    Public Shadows Property AcceptsReturn() As Boolean Implements Interfaces.ISasControls.AcceptsReturn
        Get
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <remarks>We do not need to fill this one up, but it needs to be declared because the interface said so.</remarks>
    Public Shadows Property AssumeDecimal() As Boolean Implements Interfaces.ISasControls.AssumeDecimal
        Get
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Always the parent grid's business layer; the setter discards its value.
    ''' </summary>
    Public Shadows Property BusLayer() As Interfaces.IBusiness Implements Interfaces.ISasControls.BusLayer
        Get
            If grdParentControl IsNot Nothing Then Return grdParentControl.BusLayer Else Return Nothing
        End Get
        Set(ByVal Value As Interfaces.IBusiness)

        End Set
    End Property

    ''' <summary>
    ''' Returns the control's Name.
    ''' </summary>
    Public Shadows ReadOnly Property ControlName() As String Implements Interfaces.ISasControls.ControlName
        Get
            Return MyBase.Name
        End Get
    End Property

    ''' <summary>
    ''' This does nothing to change the location of the combo control.
    ''' </summary>
    Public Sub FixPosition() Implements Interfaces.ISasControls.FixPosition
    End Sub

    <System.ComponentModel.Browsable(False)> _
    Public Shadows Property DataFieldName() As NortaNix.SU.Fields Implements Interfaces.ISasControls.DataFieldName
        Get
            Try
                ' The value member's column name must match a NortaNix.SU.Fields member name,
                ' otherwise the enum's zero value is returned. The setter simply stores the
                ' enum name as ValueMember.
                Return CType([Enum].Parse(GetType(NortaNix.SU.Fields), MyBase.ValueMemberResolved), NortaNix.SU.Fields)
            Catch ex As Exception
                Return CType(0, NortaNix.SU.Fields)
            End Try
        End Get
        Set(ByVal Value As NortaNix.SU.Fields)
            MyBase.ValueMember = Value.ToString
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Shadows Property Hidden() As Boolean Implements Interfaces.ISasControls.Hidden
        Get
            Return bolHidden
        End Get
        Set(ByVal Value As Boolean)
            bolHidden = Value
        End Set
    End Property

    ''' <summary>
    ''' The parent grid's data group, or "" with no parent; assignments are discarded.
    ''' </summary>
    Public Shadows Property DataGroup() As String Implements Interfaces.ISasControls.DataGroup
        Get
            If grdParentControl IsNot Nothing Then Return grdParentControl.DataGroup Else Return ""
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

    ''' <summary>
    ''' Do nothing.  This will never be called since the datacontrol owns this object.
    ''' </summary>
    Public Sub DataSave(ByVal dr As System.Data.DataRow) Implements Interfaces.ISasControls.DataSave
    End Sub

    ''' <remarks>We do not need to fill this one up, but it needs to be declared because the interface said so.</remarks>
    Public Shadows Property Editable() As Boolean Implements Interfaces.ISasControls.Editable
        Get
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <remarks>We do not need to fill this one up, but it needs to be declared because the interface said so.</remarks>
    Public Shadows Property FieldSequence() As Short Implements Interfaces.ISasControls.FieldSequence
        Get
        End Get
        Set(ByVal value As Short)
        End Set
    End Property

    ''' <remarks>We do not need to fill this one up, but it needs to be declared because the interface said so.</remarks>
    Public Sub ControlFocus() Implements Interfaces.ISasControls.ControlFocus

    End Sub

    ''' <remarks>We do not need to fill this one up, but it needs to be declared because the interface said so.</remarks>
    Public Shadows Property IDColumn() As Boolean Implements Interfaces.ISasControls.IDColumn
        Get
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <remarks>We do not need to fill this one up, but it needs to be declared because the interface said so.</remarks>
    Public Shadows Property IgnoreValidate() As Boolean Implements Interfaces.ISasControls.IgnoreValidate
        Get
            ' Always False; assignments are discarded.
            Return False
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    ''' <remarks>We do not need to fill this one up, but it needs to be declared because the interface said so.</remarks>
    Public Shadows ReadOnly Property ISuDataControl() As Interfaces.ISuDataControl Implements Interfaces.ISasControls.ISuDataControl
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Derived from the display member's name through FriendlyName, not from any stored label.
    ''' </summary>
    Public Shadows ReadOnly Property LabelText() As String Implements Interfaces.ISasControls.LabelText
        Get
            Return EVDEREL.EVDERELStrings.FriendlyName(MyBase.DisplayMemberResolved.ToString)
        End Get
    End Property

    ''' <remarks>This will never be called by programmatically anyway.</remarks>
    Public Sub NewData() Implements Interfaces.ISasControls.NewData
    End Sub

    ''' <summary>
    ''' The parent grid's Name, or "" with no parent; assignments are discarded.
    ''' </summary>
    Public Shadows Property OwnerName() As String Implements Interfaces.ISasControls.OwnerName
        Get
            If grdParentControl IsNot Nothing Then Return grdParentControl.Name Else Return ""
        End Get
        Set(ByVal Value As String)

        End Set
    End Property

    ''' <remarks>We do not need to fill this one up, but it needs to be declared because the interface said so.</remarks>
    Public Shadows Property QuickTab() As Boolean Implements Interfaces.ISasControls.QuickTab
        Get
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <remarks>We do not need to fill this one up, but it needs to be declared because the interface said so.</remarks>
    Public Shadows Property Repeat() As Boolean Implements Interfaces.ISasControls.Repeat
        Get
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Stored only; defaults to True.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Shadows Property Required() As Boolean Implements Interfaces.ISasControls.Required
        Get
            Return bolRequired
        End Get
        Set(ByVal Value As Boolean)
            bolRequired = Value
        End Set
    End Property

    ''' <summary>
    ''' Parent form object.
    ''' </summary>
    Public Shadows Property SasForm() As Interfaces.ISasForms Implements Interfaces.ISasControls.SasForm
        Get
            ' The parent grid's form, or Nothing with no parent; assignments are discarded.
            If grdParentControl IsNot Nothing Then Return grdParentControl.SasForm Else Return Nothing
        End Get
        Set(ByVal Value As Interfaces.ISasForms)
        End Set
    End Property

    ''' <summary>
    ''' The same view feeds both the list shown (DataSource) and the row lookups (its Table).
    ''' Setting Nothing unbinds the list and makes SelectedDataRow return Nothing.
    ''' </summary>
    Public Shadows Property SearchDataView() As DataView Implements Interfaces.ISasControls.SearchDataView
        Get
            Return dvSource
        End Get
        Set(ByVal Value As DataView)
            dvSource = Value
            MyBase.DataSource = dvSource
        End Set
    End Property

    Public Function SearchHandled() As Boolean Implements Interfaces.ISasControls.SearchHandled

    End Function

    Public Sub SetBackColor(ByVal BackColor As System.Nullable(Of Integer)) Implements Interfaces.ISasControls.SetBackColor

    End Sub

    ''' <summary>
    ''' Same parse-or-zero rule as DataFieldName, applied to the display member; the setter stores
    ''' the enum name as DisplayMember.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Shadows Property TextFieldName() As NortaNix.SU.Fields Implements Interfaces.ISasControls.TextFieldName
        Get
            Try
                Return CType([Enum].Parse(GetType(NortaNix.SU.Fields), MyBase.DisplayMemberResolved), NortaNix.SU.Fields)
            Catch ex As Exception
                Return CType(0, NortaNix.SU.Fields)
            End Try
        End Get
        Set(ByVal Value As NortaNix.SU.Fields)
            MyBase.DisplayMember = Value.ToString
        End Set
    End Property

    Public Function ValidateControl() As Boolean Implements Interfaces.ISasControls.ValidateControl

    End Function

    ''' <summary>
    ''' An override topic wins. Otherwise the topic is built from the parent grid's trimmed text
    ''' plus "_List", or from this control's trimmed text plus "_Field" when there is no parent. For
    ''' example, a parent grid with text " Orders " yields "Orders_List".
    ''' </summary>
    Public Function GetHelpTopic(ByVal CallingFormText As String, ByVal HelpPrefix As String) As String Implements Interfaces.ISasControls.GetHelpTopic
        If strHelpTopic = "" Then
            If grdParentControl IsNot Nothing Then
                Return ContextSensitiveHelpTopic(CallingFormText, HelpPrefix, grdParentControl.Text.Trim & "_List")
            Else
                Return ContextSensitiveHelpTopic(CallingFormText, HelpPrefix, Me.Text.Trim & "_Field")
            End If
        Else
            Return strHelpTopic
        End If
    End Function

    <System.ComponentModel.Category("TextBox"), _
      System.ComponentModel.Browsable(True), _
      System.ComponentModel.Description("Override help topic if not defaulting to Screen Name plus Label."), _
      System.ComponentModel.DefaultValue("")> _
    Public Property OverrideHelpTopic() As String
        Get
            Return strHelpTopic
        End Get
        Set(ByVal value As String)
            strHelpTopic = value
        End Set
    End Property

    ''' <summary>
    ''' Pushes the chosen row into the parent grid. It exits unless there is a parent, an active
    ''' cell and a selected row. Pending window messages are handled first. The cell then leaves
    ''' edit mode if needed, SetValue writes the key, and the grid's post-edit validation runs on
    ''' that cell. Any exception is swallowed.
    ''' </summary>
    Private Sub suGridDropDown_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.AfterCloseUp
        Try
            If grdParentControl Is Nothing Then Exit Sub
            If grdParentControl.ActiveCell Is Nothing Then Exit Sub
            If Me.SelectedRow Is Nothing Then Exit Sub
            System.Windows.Forms.Application.DoEvents()
            ' The value-member cell is written, not the displayed text.
            Dim KeyValue As Object = Me.SelectedRow.Cells(Me.ValueMemberResolved).Value
            If grdParentControl.ActiveCell.IsInEditMode Then grdParentControl.PerformAction(UltraGridAction.ExitEditMode, False, False)
            grdParentControl.ActiveCell.SetValue(KeyValue, True)
            grdParentControl.AfterExitEditModeValidation(grdParentControl.ActiveCell)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clears the parent grid's tool tip only when the grid has an active cell.
    ''' </summary>
    Private Sub suGridDropDown_BeforeDropDown(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.BeforeDropDown
        If grdParentControl IsNot Nothing Then
            If grdParentControl.ActiveCell Is Nothing Then
            Else
                grdParentControl.ToolTipClear()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the dialog so AfterRowFilterChanged can wait for its result, and sets its icon from a
    ''' resource embedded in this assembly.
    ''' </summary>
    Private Sub suGridDropDown_BeforeCustomRowFilterDialog(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeCustomRowFilterDialogEventArgs) Handles Me.BeforeCustomRowFilterDialog
        Me.CustomRowFiltersDialog = e.CustomRowFiltersDialog
        e.CustomRowFiltersDialog.Icon = New System.Drawing.Icon(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("JalnoRen.SasControls.evderel.ico"))
    End Sub

    ''' <summary>
    ''' When ClearPreviousFilter is False, the condition is added to the column's existing
    ''' conditions. When it is True, the column is cleared first, and the snapshot is taken inside
    ''' ColumnFilterClear before this condition is added.
    ''' </summary>
    Public Sub ColumnFilterAdd(ByVal ColumnKey As String, ByVal BandIndex As Integer, ByVal FilterComparisionOperator As FilterComparisionOperator, ByVal CompareValue As Object, ByVal ClearPreviousFilter As Boolean)
        Try
            If Not ColumnExists(ColumnKey, BandIndex) Then Exit Sub

            If ClearPreviousFilter Then ColumnFilterClear(ColumnKey, BandIndex)

            Me.DisplayLayout.Bands(BandIndex).ColumnFilters(ColumnKey).FilterConditions.Add(FilterComparisionOperator, CompareValue)
        Catch ex As Exception
            LogSystemException(Me, ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Enables filtering on the column, sets the band's filter mode to AllRowsInBand and removes
    ''' its conditions. The Finally block resets the flag and refreshes the snapshot on every path.
    ''' </summary>
    Public Sub ColumnFilterClear(ByVal ColumnKey As String, ByVal BandIndex As Integer)
        Try

            bolInFilterEvents = True
            ' Exit Sub inside the Try still runs the Finally block, so a missing column still
            ' refreshes the snapshot.
            If Not ColumnExists(ColumnKey, BandIndex) Then Exit Sub
            With Me.DisplayLayout.Bands(BandIndex)
                .Columns(ColumnKey).AllowRowFiltering = Infragistics.Win.DefaultableBoolean.True
                .Override.RowFilterMode = Infragistics.Win.UltraWinGrid.RowFilterMode.AllRowsInBand
                .ColumnFilters(ColumnKey).FilterConditions.Clear()
            End With
        Catch ex As Exception
            LogSystemException(Me, ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            bolInFilterEvents = False
            SaveFilters()
        End Try
    End Sub

    ''' <summary>
    ''' Replaces every band-0 filter with the snapshot. Conditions whose column key is no longer in
    ''' band 0 are skipped, and the snapshot itself is left unchanged.
    ''' </summary>
    Public Sub FilterGrid()
        'I don't know if we wnant to store the filters or not.  The filter
        'used to be executed before a search.  But it now the search goes to the
        'database.  In that case the filters were stripped out but this creates
        'a mess to now filter them manually.
        Dim iIndex As Integer

        Try
            bolInFilterEvents = True
            If SavedFilters IsNot Nothing Then
                Me.DisplayLayout.Bands(0).ColumnFilters.ClearAllFilters()
                For Each fil As FilterCondition In SavedFilters
                    iIndex = ColumnIndex(fil.Column.Key, 0)
                    If iIndex >= 0 Then Me.DisplayLayout.Bands(0).ColumnFilters(iIndex).FilterConditions.Add(fil)
                Next
            End If
        Catch ex As Exception
            LogSystemException(Me, ex, MethodBase.GetCurrentMethod().Name, "")
        Finally
            bolInFilterEvents = False
        End Try
    End Sub

    ''' <summary>
    ''' Clears every band-0 filter and then applies the given ones, so Nothing leaves the grid
    ''' unfiltered. Unknown column keys are skipped. Only SystemException is caught. The snapshot is
    ''' refreshed afterwards.
    ''' </summary>
    Public Sub FilterGrid(ByVal ColumnFilters As NortaNix.ColumnFilter())
        Dim iIndex As Integer
        With Me
            Try
                bolInFilterEvents = True
                Me.DisplayLayout.Bands(0).ColumnFilters.ClearAllFilters()
                If ColumnFilters IsNot Nothing Then
                    For Each fil As NortaNix.ColumnFilter In ColumnFilters
                        iIndex = .ColumnIndex(fil.ColumnKey, 0)
                        If iIndex >= 0 Then
                            ' For entries that share a column, both conditions are added and the
                            ' later entry's logical operator wins; e.g. "Qty>1 with And" then
                            ' "Qty<5 with Or" leaves Qty with two conditions joined by Or.
                            .DisplayLayout.Bands(0).ColumnFilters(iIndex).LogicalOperator = fil.LogicalOperator
                            .DisplayLayout.Bands(0).ColumnFilters(iIndex).FilterConditions.Add(fil.FilterComparison, fil.FilterValue)
                        End If
                    Next
                End If
            Catch ex As SystemException
                LogSystemException(Me, ex, MethodBase.GetCurrentMethod().Name, "")
            Finally
                bolInFilterEvents = False
                SaveFilters()
            End Try
        End With
    End Sub

    Private Sub suGridDropDown_AfterRowFilterChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterRowFilterChangedEventArgs) Handles Me.AfterRowFilterChanged
        ' Skips changes made by this class's own filter methods; those methods save the snapshot
        ' themselves.
        If bolInFilterEvents = True Then Exit Sub
        ' If the custom filter dialog was opened, a change is saved only once that dialog has
        ' closed, and the captured dialog reference is then cleared.
        If Me.CustomRowFiltersDialog Is Nothing Then
        Else
            If Me.CustomRowFiltersDialog.DialogResult <> DialogResult.None Then
            Else
                Exit Sub
            End If
        End If
        SaveFilters()
        Me.CustomRowFiltersDialog = Nothing
    End Sub

    ''' <summary>
    ''' Builds a new list from every condition of every band-0 column filter, dropping the previous
    ''' snapshot; other bands are not saved.
    ''' </summary>
    Public Sub SaveFilters()
        'Save filters
        SavedFilters = New List(Of FilterCondition)
        For Each ColumnFilter As ColumnFilter In Me.DisplayLayout.Bands(0).ColumnFilters
            For Each Filter As FilterCondition In ColumnFilter.FilterConditions
                Me.SavedFilters.Add(Filter)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Replaces the band-0 sort with the given columns in order, skipping unknown keys. Called with
    ''' no arguments, ColumnSorts is an empty array, not Nothing, so all sorting is cleared. The
    ''' scroll to the last row runs either way.
    ''' </summary>
    Public Sub SortGrid(ByVal ParamArray ColumnSorts As NortaNix.ColumnSort())
        Dim iIndex As Integer
        With Me
            Try
                If ColumnSorts IsNot Nothing Then
                    Me.DisplayLayout.Bands(0).SortedColumns.Clear()
                    For Each sort As NortaNix.ColumnSort In ColumnSorts
                        iIndex = .ColumnIndex(sort.ColumnKey, 0)
                        If iIndex >= 0 Then Me.DisplayLayout.Bands(0).Columns(iIndex).SortIndicator = sort.SortIndicator
                    Next
                End If
                Me.ActiveRowScrollRegion.Scroll(RowScrollAction.LastRow)
            Catch ex As Exception
                LogSystemException(Me, ex, MethodBase.GetCurrentMethod().Name, "")
            End Try
        End With
    End Sub

    ''' <summary>
    ''' The control's own text, for callers that read a text box's text through ISasControls.
    ''' </summary>
    Public ReadOnly Property TextBoxText() As String Implements ISasControls.TextBoxText
        Get
            Return Me.Text
        End Get
    End Property
End Class
