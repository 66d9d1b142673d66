' Binds a DataView to the grid and keeps each cell's validation state. The DataView setter rebinds
' the grid and keeps the band caption. It then formats or sorts the columns, adds the Selected
' checkbox column when asked, lets the business layer set control properties, stores PreviousValue
' for Maintenance grids and clears DataIsChanged. A cell's validation state is a ValidationCodes
' value held in its Tag and shown by an icon; its message text is read from or written into
' companion columns that ValidationColumn names. Option Compare Text makes the "=" and "<>" string
' comparisons in this file case-insensitive, but not String methods such as EndsWith.
Option Compare Text

Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports Infragistics.Win
Imports SU = NortaNix.SU
Imports NortaNix
Imports EVDEREL
Imports JalnoRen.Interfaces


Partial Public Class SuGrid
    Inherits Infragistics.Win.UltraWinGrid.UltraGrid
    Implements ICloneable
    Implements ISasControls


#Region " Variables "

#Region " Class level "
#End Region

#Region " Column Names "
    'Local Private Fields
#End Region

#Region " Object Names "

#End Region

#Region " Others "

#End Region

#End Region

#Region " Properties "

    ''' <summary>
    ''' The getter returns dvGrid and ignores ColumnFilters. The setter passes ColumnFilters to
    ''' ColumnFormat, and only when that step runs after binding.
    ''' </summary>
    Public Property DataView(Optional ByVal ColumnFilters() As ColumnFilter = Nothing) As DataView
        Get
            Return dvGrid
        End Get
        Set(ByVal Value As DataView)
            Try
                ' Nothing is rebound while the parent form is closing. The outer Finally still
                ' runs on this Return and resets bolSettingDataView.
                If ParentFormIsClosing() Then Return
                ' Marks a rebind in progress for the whole setter. The outer Finally clears it on
                ' every path, early Returns included.
                bolSettingDataView = True
                ' Before any view has been stored, a Nothing value or a view without a table is
                ' ignored. Once dvGrid is set, the same values pass this check and rebind the
                ' grid.
                If (dvGrid Is Nothing) And ((Value Is Nothing) OrElse (Value.Table Is Nothing)) Then Return 'Doesn't work if original data is not set and setting data to empty or nothing.
                ' An uninitialized grid forces the column format step after binding to run again.
                If Initialized = False Then bolColumnFormatExecuted = False
                Try 'Get Caption because setting datasource erases it
                    ' Binding a new data source clears the band 0 caption, so it is read here and
                    ' put back after EndUpdate.
                    Dim strCaption As String = DisplayLayout.Bands(0).Header.Caption

                    Try 'Programming error, don't log the message. Not sure this is still true.
                        ' Leaves edit mode on the active cell before the source changes. Any
                        ' exception from this is dropped on purpose.
                        If Me.ActiveCell IsNot Nothing Then Me.PerformAction(UltraWinGrid.UltraGridAction.ExitEditMode)
                    Catch ex As Exception
                        'Intentionaly does not report. As it seemed that it was evoking this function when changeing data source. Bigger problem remains???
                    End Try
                    ' Keeps the caller's DontInitialize so it can be forced True while the grid is
                    ' unbound. The Finally restores it whichever way binding ends.
                    Dim bolDontInitialize As Boolean = DontInitialize
                    Try
                        ' Without preferences set, the grid is unbound inside BeginUpdate first.
                        ' Initialized and bolColumnFormatExecuted are then cleared, so
                        ' ColumnFormat runs once the new view is bound.
                        If PreferencesSet = False Then
                            'following line is a hack from Infragistic.  Looking for preference settings for a ultradropdown which there isn't any until shown
                            BeginUpdate()
                            DontInitialize = True
                            Me.DataSource = Nothing
                            DontInitialize = bolDontInitialize
                            Initialized = False
                            bolColumnFormatExecuted = False

                        End If
                        ' Only band 0 is displayed. The caption, PreviousValue and validation code
                        ' below all read Bands(0).
                        Me.DisplayLayout.ViewStyle = UltraWinGrid.ViewStyle.SingleBand
                        ' dvGrid is stored before binding, so the getter returns the new view even
                        ' if DataSource or DataBind throws.
                        dvGrid = Value
                        Me.DataSource = Value
                        Me.DataBind()
                    Catch ex As Exception
                        'If dataview to a grid the set datasource will set grid datasource and raise an exception
                        'but everything continues as expected. Had to dive into Infragistics code to no avail.
                        dvGrid = Value
                        ' Fallback binding: unbind, then bind again. A second failure is dropped,
                        ' and the cleared flags make ColumnFormat run below.
                        Me.DataSource = Nothing
                        Try
                            Me.DataSource = Value
                            Me.DataBind()
                            Initialized = False
                            bolColumnFormatExecuted = False
                        Catch
                        End Try
                    Finally
                        DontInitialize = bolDontInitialize
                    End Try
                    ' EndUpdate is reached whether or not the branch above called BeginUpdate.
                    Me.EndUpdate()
                    DisplayLayout.Bands(0).Header.Caption = strCaption
                Catch nullEx As NullReferenceException
                    'I really can't see why this happens but when you quit an inquriy from the searchbar before the grid is populated
                    ' it can get a nullerror in the infragistics code. This is in the DataSource property
                    If ParentFormIsClosing() Then Return
                    ' A NullReferenceException is logged only when the form is not closing.
                    LogSystemException(nullEx, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
                Catch argEx As ArgumentException
                    LogSystemException(argEx, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
                Catch ex As Exception
                    LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
                End Try
                ' The work after binding runs for any non-Nothing value, even if binding threw and
                ' was logged above.
                If Value IsNot Nothing Then
                    ' Three cases. A grid that is neither initialized nor formatted gets
                    ' ColumnFormat. A grid that is unformatted or visible gets a sort when needed,
                    ' then column autoresize. A formatted, hidden grid only gets the sort.
                    ' Example: Initialized True, formatted True, Visible False takes the last
                    ' branch.
                    If (Initialized = False) And (bolColumnFormatExecuted = False) Then
                        ColumnFormat(ColumnFilters)
                    ElseIf (bolColumnFormatExecuted = False) Or (Visible = True) Then 'Hack to handle the problem of the grid not showing rows when Visible = False
                        ' SortGrid runs only when SearchDataView has no sort expression, so an
                        ' existing sort is kept.
                        If SearchDataView.Sort = "" Then SortGrid()
                        ColumnsAutoResize()
                    ElseIf SearchDataView.Sort = "" Then 'Ok we are visible and have been formatted do we still need sort?
                        SortGrid()
                    End If
                    ' The Selected checkbox column is added after formatting, keyed by
                    ' SpecialColumnKeys.Selected, as a Boolean column.
                    If SelectedCheckBox = True Then
                        ColumnAdd(SpecialColumnKeys.Selected.ToString, "Selected", False, UltraWinGrid.ColumnStyle.CheckBox, GetType(Boolean), True, 0)
                    End If

                    ' The business layer sets control properties only when there is a table and it
                    ' is either empty or shown in a Search style grid.
                    If (Not mBusLayer Is Nothing) And (Value.Table Is Nothing = False) AndAlso ((Value.Table.Rows.Count = 0) Or (Me.GridStyle = GridStyles.Search)) Then
                        mBusLayer.SetControlProperties(Me)
                    End If
                    Try
                        ' Maintenance grids store each row's cell text as PreviousValue for every
                        ' visible column except the first. Example: with visible columns A, B and
                        ' C, only B and C are recorded. A SystemException during this is dropped.
                        If Me.GridStyle = GridStyles.Maintenance Then
                            Dim bolFirst As Boolean = True
                            For Each column As UltraWinGrid.UltraGridColumn In DisplayLayout.Bands(0).Columns
                                If Not column.Hidden Then
                                    If bolFirst Then
                                        bolFirst = False 'previous value not needed for the first column.
                                    Else
                                        For Each dr As UltraWinGrid.UltraGridRow In Rows
                                            PreviousValue(Me.GridStyle, dr, column.Key) = dr.Cells(column.Key).Text
                                        Next
                                    End If
                                End If
                            Next
                        End If
                    Catch ex As SystemException
                    End Try
                    Try
                        If Not ActiveRow Is Nothing Then
                            Dim intIndex As Integer = ActiveRow.Index
                        End If
                    Catch ex As Exception
                    End Try
                End If
                ' The changed flag is cleared after every set that gets past the early Returns,
                ' including a set to Nothing.
                DataIsChanged(False) = False

            Catch ex As Exception
                LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            Finally
                ' Runs on every exit, early Returns included.
                bolSettingDataView = False
            End Try
        End Set
    End Property

#Region " Data "


    <Browsable(False), Description("The sorted dataview that was selected"), _
    Category("DataExtended")> _
    Public ReadOnly Property DataViewSorted() As DataView
        Get
            ' Falls back to the bound view when no sorted view exists. The result is Nothing only
            ' when both views are Nothing.
            If dvSorted Is Nothing And Not dvGrid Is Nothing Then Return dvGrid
            Return dvSorted
        End Get
    End Property

    <DefaultValue(GetType(DataSet), Nothing), Browsable(False), Category("DataExtended"), Description("Set by Business layer if needed to fill grid.")> _
    Public Property ExtraDataSet() As DataSet
        Get
            Return dsExtraDataSet
        End Get
        Set(ByVal Value As DataSet)
            dsExtraDataSet = Value
        End Set
    End Property

    ''' <summary>
    ''' Only stores the value here. The description says it keys new rows to child bands.
    ''' </summary>
    <DefaultValue(0), Browsable(False), Category("DataExtended"), Description("Used for dummy key to join child bands to new rows.")> _
    Public Property NewRowKey() As Integer
        Get
            Return intNewRowKey
        End Get
        Set(ByVal Value As Integer)
            intNewRowKey = Value
        End Set
    End Property

    <DefaultValue(GetType(SU.Fields), "_none"), Browsable(True), Description("The column Key for the column that can have the same value in two diffferent rows"), Category("DataExtended")> _
    Public Property NonDuplicableFieldName() As SU.Fields
        Get
            Return intNonDuplicableFieldName
        End Get
        Set(ByVal Value As SU.Fields)
            intNonDuplicableFieldName = Value
        End Set
    End Property


    <DefaultValue(GetType(SU.Fields), "_none"), Browsable(True), Description("The column Key for the ID column. Used to ask if user wants to change the ID."), Category("DataExtended")> _
    Public Property IDColumnKeyFieldName() As SU.Fields
        Get
            Return intIDColumnKeyFieldName
        End Get
        Set(ByVal Value As SU.Fields)
            intIDColumnKeyFieldName = Value
        End Set
    End Property

    <DefaultValue(False), Description("Will prevent DataChanged event in the datacontrol."), Category("DataExtended")> _
    Public Property IgnoreDataChanged() As Boolean
        Get
            Return bolIgnoreDataChanged
        End Get
        Set(ByVal Value As Boolean)
            bolIgnoreDataChanged = Value
        End Set
    End Property

    ''' <summary>
    ''' Backed by bolInInitializeEvents, not by bolInitialized, which Initialized uses.
    ''' </summary>
    <DefaultValue(False), Browsable(False), Category("BehaviorExtended"), Description("Set while initializing so it won't recursive re-initialize.")> _
    Public Property Initializing() As Boolean
        Get
            Return bolInInitializeEvents
        End Get
        Set(ByVal Value As Boolean)
            bolInInitializeEvents = Value
        End Set
    End Property

    ''' <summary>
    ''' The DataView setter clears this to force ColumnFormat on the next bind.
    ''' </summary>
    <Browsable(False), DefaultValue(False), Category("BehaviorExtended"), Description("Set by the business layer after there is data to format in the grid.")> _
    Public Property Initialized() As Boolean
        Get
            Return bolInitialized
        End Get
        Set(ByVal Value As Boolean)
            bolInitialized = Value
        End Set
    End Property

#End Region

    Public Property OwnerName() As String Implements ISasControls.OwnerName
        Get
            ' At run time an empty owner name falls back to the parent form's name. At design time
            ' the stored value, possibly "", is returned.
            If strOwnerName = "" And Me.DesignMode = False Then Return ParentForm.Name
            Return strOwnerName
        End Get
        Set(ByVal Value As String)
            strOwnerName = Value
        End Set
    End Property

    'Once it is predefined it does not mix well if business layer also predefines it.
    <DefaultValue(False), Browsable(False), Category("BehaviorExtended"), Description("Once set the business layer shouldn't change the display settings.")> _
    Public Property PreferencesSet() As Boolean
        Get
            ' When False, the DataView setter unbinds first and resets both formatting flags
            ' before binding.
            Return bolPreferencesSet
        End Get
        Set(ByVal Value As Boolean)
            bolPreferencesSet = Value
        End Set
    End Property

    <DefaultValue(GetType(SU.Fields), "_none"), Browsable(False), Description("The column Key for the Percent column. Used to check for 100%."), Category("DataExtended")> _
    Public Property TotalAmountColumnKeyFieldName() As SU.Fields
        Get
            Return intTotalAmountColumnKeyFieldName
        End Get
        Set(ByVal Value As SU.Fields)
            intTotalAmountColumnKeyFieldName = Value
        End Set
    End Property

    <DefaultValue(GetType(SU.Fields), "_none"), Browsable(True), Description("The primary key name"), Category("DataExtended")> _
    Public Property PrimaryKeyFieldName() As SU.Fields
        Get
            Return intPrimaryKeyFieldName
        End Get
        Set(ByVal Value As SU.Fields)
            intPrimaryKeyFieldName = Value
        End Set
    End Property

    <DefaultValue(GetType(SuDataControl), Nothing), Browsable(True), Category("DataExtended"), Description("The SU data control used to populate the grid.")> _
        Public Property SuDataControl() As SuDataControl
        Get
            Return Me.dcSuDataControl
        End Get
        Set(ByVal Value As SuDataControl)
            dcSuDataControl = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the same field as SuDataControl, typed as the interface.
    ''' </summary>
    Public ReadOnly Property ISuDataControl() As ISuDataControl Implements ISasControls.ISuDataControl
        Get
            Return dcSuDataControl
        End Get
    End Property

    <DefaultValue(GetType(SU.Fields), "_none"), Browsable(False), Description("The column Key for the subtotalaling the value in another column."), Category("DataExtended")> _
    Public Property TotalByColumnKeyFieldName() As SU.Fields
        Get
            Return intTotalByColumnKeyFieldName
        End Get
        Set(ByVal Value As SU.Fields)
            intTotalByColumnKeyFieldName = Value
        End Set
    End Property

    <DefaultValue(GetType(Object), Nothing), Category("DataExtended"), Browsable(False), Description("Additional information needed to validate.")> _
    Public Property ValidationInformation() As Object
        Get
            Return objValidationInformation
        End Get
        Set(ByVal Value As Object)
            objValidationInformation = Value
        End Set
    End Property

    Public Function ValidationCode(ByVal row As UltraWinGrid.UltraGridRow, _
                                   ByVal ColumnKey As String) As ValidationCodes

        ' A key that isn't a grid column yields Unknown without reading the row.
        If ColumnExists(ColumnKey) = False Then Return ValidationCodes.Unknown
        Return ValidationCode(row.Cells(ColumnKey))
    End Function
    Public Function ValidationCode(ByVal cell As UltraWinGrid.UltraGridCell) As ValidationCodes
        Try
            ' The code lives in cell.Tag. A Tag that is Nothing or of another type, or any
            ' exception, gives Unknown.
            If cell.Tag Is Nothing Then Return ValidationCodes.Unknown
            If TypeOf (cell.Tag) IsNot ValidationCodes Then Return ValidationCodes.Unknown
            Return CType(cell.Tag, ValidationCodes)
        Catch ex As Exception
            Return ValidationCodes.Unknown
        End Try

    End Function
    'Used to get additional information required for validation.
    Public Sub ValidationChange(ByVal Cell As UltraWinGrid.UltraGridCell, ByVal dr As DataRow, ByVal ReferenceField() As SU.Fields, _
                                                        ByVal ValidationCode As ValidationCodes)
        ' Builds the validation text from reference fields of dr. Nothing, an empty array (upper
        ' bound -1) or a leading _none gives an empty message. A single field gives its value as
        ' the message. Several fields are joined with spaces, e.g. "A1" and "Widget" give "A1
        ' Widget". If every field is also a grid column, the values go into the row's cells
        ' instead and no message is set.
        Try
            Dim bolAllVisible As Boolean
            Dim strController As String
            Dim intIndex As Integer
            If ReferenceField Is Nothing Then
                ValidationChange(Cell, "", ValidationCode)
                Exit Sub
            ElseIf ReferenceField.GetUpperBound(0) < 0 Then
                ValidationChange(Cell, "", ValidationCode)
                Exit Sub
            ElseIf ReferenceField(0) = SU.Fields._none Then
                ValidationChange(Cell, "", ValidationCode)
                Exit Sub
            ElseIf ReferenceField.GetUpperBound(0) = 0 Then
                ValidationChange(Cell, ReferenceFieldValue(dr, ReferenceField(0)), ValidationCode)
                Exit Sub
            End If
            ' The first field must have a visible position of 0 or more, while each later field
            ' only needs to exist as a column, hidden or not.
            bolAllVisible = (ColumnVisiblePositionGet(ReferenceField(0).ToString) >= 0)
            strController = ReferenceFieldValue(dr, ReferenceField(0))
            For intIndex = 1 To ReferenceField.GetUpperBound(0)
                strController = strController & " " & ReferenceFieldValue(dr, ReferenceField(intIndex))
                bolAllVisible = bolAllVisible And ColumnExists(ReferenceField(intIndex).ToString)
            Next
            If bolAllVisible Then
                For intIndex = 0 To ReferenceField.GetUpperBound(0)
                    Cell.Row.Cells(ReferenceField(intIndex).ToString).Value = ReferenceFieldValue(dr, ReferenceField(intIndex))
                Next
                ValidationChange(Cell, ValidationCode)
            Else
                ValidationChange(Cell, strController, ValidationCode)
            End If
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            ' After a failure the code and icon are still applied, but without a message.
            ValidationChange(Cell, ValidationCode)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the field from dr when its table has that column. Otherwise, including when dr is
    ''' Nothing, it asks BusLayer.FieldAliasValue. Any exception gives "".
    ''' </summary>
    Private Function ReferenceFieldValue(ByVal dr As DataRow, ByVal FieldName As SU.Fields) As String
        Try
            If (dr IsNot Nothing) AndAlso (dr.Table.Columns.Contains(FieldName.ToString)) Then
                Return EVDERELStrings.StringValue(dr, FieldName.ToString)
            Else
                Return EVDERELStrings.ToString(BusLayer.FieldAliasValue(Me, FieldName, dr))
            End If
        Catch

        End Try
        Return ""
    End Function
    ''' <summary>
    ''' A Reverted cell keeps its state. Any other cell becomes Validated and its message is set to
    ''' "".
    ''' </summary>
    Public Sub CellIsValidated(ByVal Cell As UltraWinGrid.UltraGridCell)
        Try
            If ValidationCode(Cell) <> ValidationCodes.Reverted Then
                ValidationChange(Cell, "", ValidationCodes.Validated)
            End If
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Returns "" when the column is not in the given band or reading fails.
    ''' </summary>
    Public Function CellText(ByVal CellRow As UltraWinGrid.UltraGridRow, ByVal ColumnKey As String, ByVal BandIndex As Integer) As String
        Try
            If (ColumnExists(ColumnKey, BandIndex) = True) Then
                Return CellRow.Cells(ColumnKey).Text
            End If

        Catch
        End Try
        Return ""
    End Function


    ''' <summary>
    ''' Unknown column keys are skipped silently.
    ''' </summary>
    Public Sub ValidationChange(ByVal row As UltraWinGrid.UltraGridRow, ByVal ColumnKey As String, ByVal ValidationMessage As String, ByVal ValidationCode As ValidationCodes)
        Try
            If ColumnExists(ColumnKey) Then ValidationChange(row.Cells(ColumnKey), ValidationMessage, ValidationCode)
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' A Reverted cell holding DBNull gets DBNull written again through SetValue before its new
    ''' code is stored. The message is then written, and the two-argument overload sets the icon.
    ''' </summary>
    Public Sub ValidationChange(ByVal Cell As UltraWinGrid.UltraGridCell, _
                                 ByVal ValidationMessage As String, ByVal ValidationCode As ValidationCodes)
        Try
            If Me.ValidationCode(Cell) = ValidationCodes.Reverted Then
                If Cell.Value Is DBNull.Value Then
                    Cell.SetValue(DBNull.Value, True)
                End If
            End If

            Cell.Tag = ValidationCode
            Me.ValidationMessage(Cell) = ValidationMessage
            ValidationChange(Cell, ValidationCode)
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Sets the icon for a code. Error codes also set Row.Tag to InvalidData and mark the data
    ''' control invalid. The Case Else branch removes the icon but leaves Row.Tag and DataValid as
    ''' they were. Exceptions here are dropped without logging.
    ''' </summary>
    Public Sub ValidationChange(ByVal Cell As UltraWinGrid.UltraGridCell, _
                                ByVal ValidationCode As ValidationCodes)


        Try

            Cell.Tag = ValidationCode
            Select Case ValidationCode
                Case ValidationCodes.Duplicate, ValidationCodes.InvalidData, ValidationCodes.InvalidFormat, ValidationCodes.ImportError
                    Cell.Appearance.Image = GetImage("", ImageErrorIndex)
                    Cell.Appearance.ImageHAlign = HAlign.Right
                    Cell.Row.Tag = ValidationCodes.InvalidData ' had to invent something so other code would work.  Too much work at the end of the project to change all the code to handle this failure
                    If dcSuDataControl IsNot Nothing Then
                        dcSuDataControl.DataValid(Me) = False
                    End If
                Case ValidationCodes.WarningError, ValidationCodes.Reverted
                    Cell.Appearance.Image = GetImage("", ImageWarningIndex)
                    Cell.Appearance.ImageHAlign = HAlign.Right
                ' Any other code, Validated and Unknown included, records the current value as
                ' PreviousValue and removes the icon. Boolean columns store EVDERELMisc.ToBoolean of
                ' the value as text, not the cell text.
                Case Else
                    If Cell.Column.DataType Is GetType(Boolean) Then
                        PreviousValue(Me.GridStyle, Cell.Row, Cell.Column.Key) = EVDERELMisc.ToBoolean(Cell.Value).ToString
                    Else
                        PreviousValue(Me.GridStyle, Cell.Row, Cell.Column.Key) = Cell.Text
                    End If
                    Cell.Appearance.Image = Nothing
            End Select
        Catch eX As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Appends each row of dt to SearchDataView's table, passing the primary key name to
    ''' CopyDataRow. It does nothing without that view or table. If a copy fails part way, rows
    ''' already added stay.
    ''' </summary>
    Public Sub DataCopyFromTable(ByVal dt As DataTable)

        Try
            Dim drNew, dr As DataRow
            If SearchDataView IsNot Nothing AndAlso SearchDataView.Table IsNot Nothing Then
                For Each dr In dt.Rows
                    drNew = SearchDataView.Table.NewRow
                    EVDERELData.CopyDataRow(dr, drNew, PrimaryKeyFieldName.ToString)
                    SearchDataView.Table.Rows.Add(drNew)
                Next
            End If
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    
    End Sub


    ''' <summary>
    ''' Adds one row to dt for each top-level grid row and copies only cells whose key matches a dt
    ''' column. Other columns keep their defaults, and rows added before a failure stay.
    ''' </summary>
    Public Sub DataCopyToTable(ByVal dt As DataTable)
        Try
            Dim drNew As DataRow
            For Each row As UltraWinGrid.UltraGridRow In Rows
                drNew = dt.NewRow
                For Each cell As UltraWinGrid.UltraGridCell In row.Cells
                    If dt.Columns.IndexOf(cell.Column.Key) >= 0 Then
                        drNew(cell.Column.Key) = cell.Value
                    End If
                Next
                dt.Rows.Add(drNew)
            Next
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub


    ''' <summary>
    ''' Returns the companion column keys that hold a cell's message. Without BusLayer this is Key
    ''' &amp; "Validation", e.g. "Price" gives "PriceValidation". A result of {""} means "no usable
    ''' column", and callers test element 0 for it.
    ''' </summary>
    Private Function ValidationColumn(ByVal Cell As UltraWinGrid.UltraGridCell, ByVal bolCheckHidden As Boolean) As String()
        Dim strAns() As String
        Try
            Dim intIndex As Integer
            If BusLayer Is Nothing Then
                ReDim strAns(0)
                strAns(0) = Cell.Column.Key & "Validation"
            Else
                strAns = BusLayer.ValidationColumn(Me, Cell)
                ' An empty first entry from the business layer is returned unchanged, without the
                ' existence checks.
                If strAns(0) = "" Then Return strAns
            End If
            For intIndex = 0 To strAns.GetUpperBound(0)
                If ColumnExists(strAns(intIndex)) Then
                    ' With bolCheckHidden set, a companion column visible in band 0 makes the
                    ' result {""}, so the getter falls back to the text for the code.
                    If bolCheckHidden And DisplayLayout.Bands(0).Columns(strAns(intIndex)).Hidden = False Then
                        ReDim strAns(0)
                        strAns(0) = ""
                        Return strAns
                    End If
                Else
                    ' A missing column is allowed only when the cell's value list is an
                    ' suGridDropDown, whose rows may hold that field. Otherwise the result is
                    ' {""}.
                    If TypeOf (Cell.ValueListResolved) Is suGridDropDown Then
                        Return strAns
                    Else
                        ReDim strAns(0)
                        strAns(0) = ""
                        Return strAns
                    End If
                End If
            Next
            Return strAns
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        ReDim strAns(0)
        strAns(0) = ""
        Return strAns

    End Function

    Public Property ValidationMessage(ByVal Cell As UltraWinGrid.UltraGridCell) As String
        Get
            ' Index -1 makes the getter join all companion values. The setter writes only the
            ' first column, index 0.
            Return ValidationMessage(Cell, -1)
        End Get
        Set(ByVal Value As String)
            ValidationMessage(Cell, 0) = Value
        End Set

    End Property


    Private Property ValidationMessage(ByVal Cell As UltraWinGrid.UltraGridCell, ByVal ItemNum As Integer) As String
        Get
            Dim dr As DataRow
            'Sorry about the message building code but if anything fails you get something and can continue.
            Try
                'Sorry about the message building code but if anything fails you get something and can continue.
                If Cell Is Nothing Then Return ""
                ' Reverted always gives its fixed text, before any column lookup.
                Dim enumValidation As ValidationCodes = ValidationCode(Cell)
                If enumValidation = ValidationCodes.Reverted Then Return "Reverted to Original Value"
                Dim strFields() As String = ValidationColumn(Cell, True)
                dr = Nothing
                If Not Cell.ValueListResolved Is Nothing Then
                    dr = DropDownRow(Cell)
                End If
                ' Drop-down branch: values come from the selected drop-down row. It is skipped for
                ' default "...Validation" names. An ItemNum out of range joins every field with
                ' spaces, e.g. "A1 Widget".
                If (strFields(0) = "") = False AndAlso Not dr Is Nothing AndAlso Not strFields(0).EndsWith("Validation") Then
                    If (ItemNum < 0) Or (ItemNum > strFields.GetUpperBound(0)) Then
                        Dim strAns As String = EVDERELStrings.StringValue(dr, strFields(0))
                        Dim iIndex As Integer
                        For iIndex = 1 To strFields.GetUpperBound(0)
                            strAns &= " " & EVDERELStrings.StringValue(dr, strFields(iIndex))
                        Next
                        Return strAns
                    Else
                        Return EVDERELStrings.StringValue(dr, strFields(ItemNum))
                    End If
                ElseIf (strFields(0) = "") = False AndAlso (Cell.Text = "") = False Then
                    If (ItemNum < 0) Or (ItemNum > strFields.GetUpperBound(0)) Then
                        Dim iIndex As Integer
                        Dim strAns As String = CellText(Cell.Row, strFields(0), Cell.Band.Index)
                        For iIndex = 1 To strFields.GetUpperBound(0)
                            strAns &= " " & CellText(Cell.Row, strFields(iIndex), Cell.Band.Index)
                        Next
                        Return strAns.Trim
                    Else
                        Return Cell.Row.Cells(strFields(ItemNum)).Text
                    End If
                Else
                    ' Fallback text by code. Validated, Unknown and WarningError fall through to
                    ' "".
                    Select Case enumValidation
                        Case ValidationCodes.InvalidFormat, ValidationCodes.InvalidData
                            Return "Invalid Data"
                        Case ValidationCodes.ImportError
                            Return "Import Data Error"
                        Case ValidationCodes.Duplicate
                            Return "Duplicate Entry"
                        Case ValidationCodes.Reverted
                            Return "Reverted to Original Value"
                    End Select
                End If
            Catch ex As Exception
                LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            End Try
            Return ""
        End Get
        Set(ByVal Value As String)
            Try
                If Cell Is Nothing Then
                    Exit Property
                End If
                ' Passes False, so visible companion columns are returned here too. The check
                ' below then decides whether to write.
                Dim strColumns As String() = ValidationColumn(Cell, False)
                ' ItemNum indexes the column list directly, so the public setter always targets
                ' the first companion column.
                If strColumns(ItemNum) <> "" Then
                    Dim bolOldDoValidate As Boolean = DoValidate
                    ' Validation is off while the companion value is written and the row updated,
                    ' then the caller's DoValidate is restored.
                    DoValidate = False
                    ' Writes only to a companion column in the cell's band that is hidden or not
                    ' editable. A visible, editable column is left for the user.
                    If ColumnExists(strColumns(ItemNum), Cell.Band.Index) AndAlso _
                            (Cell.Band.Columns(strColumns(ItemNum)).Hidden Or Not (Cell.Band.Columns(strColumns(ItemNum)).CellActivation = UltraWinGrid.Activation.AllowEdit)) Then
                        Cell.Row.Cells(strColumns(ItemNum)).Value = Value
                        RowUpdate(Cell.Row)
                    End If
                    DoValidate = bolOldDoValidate
                End If
            Catch ex As Exception
                LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
            End Try
        End Set
    End Property

#End Region


End Class
