' Reacts to events raised by dcSuDataControl: it loads data views into the grid, re-merges and
' re-sorts them, saves, stamps batch keys and validates. It also provides helpers for column
' filters, column creation and column auto-sizing. Most handlers ignore events whose DataGroup
' differs from strDataGroup; the Disconnect handler has no such check. The data-view handler
' chooses a view for SearchDataView from DataOption and then calls DataViewRefresh, which merges,
' sorts and activates the first cell. Cell tooltips are hidden while this work runs and shown
' again in Finally blocks. With Option Compare Text, string = and <> comparisons such as the
' DataGroup test ignore case.
Option Compare Text

Imports Infragistics.Win.UltraWinGrid
Imports NortaNix.SU
Imports JalnoRen.Interfaces

Partial Public Class SuGrid
    Inherits Infragistics.Win.UltraWinGrid.UltraGrid
    Implements JalnoRen.Interfaces.ISasControls


#Region " SasProperties "
    ''' <summary>
    ''' The value is only stored in strAmFrom without any checks. Browsable(False) hides it from the
    ''' designer's property grid. The description pairs it with AmTo.
    ''' </summary>
    <System.ComponentModel.DefaultValue(GetType(String), ""), _
     System.ComponentModel.Category("Data"), _
     System.ComponentModel.Description("to force AM/PM in time string, paired with strAMTo"), _
     System.ComponentModel.Browsable(False)> _
    Public Overridable Property AmFrom() As String
        Get
            Return strAmFrom
        End Get
        Set(ByVal value As String)
            strAmFrom = value
        End Set
    End Property

    ''' <summary>
    ''' Counterpart of AmFrom. The value is stored in strAmTo as given.
    ''' </summary>
    <System.ComponentModel.Description("to force AM/PM in time string, paired with strAMFrom"), _
     System.ComponentModel.DefaultValue(GetType(String), ""), _
     System.ComponentModel.Browsable(False), _
     System.ComponentModel.Category("Data")> _
    Public Overridable Property AmTo() As String
        Get
            Return strAmTo
        End Get
        Set(ByVal value As String)
            strAmTo = value
        End Set
    End Property

    ''' <summary>
    ''' Events for other data groups are dropped. Otherwise the work is passed to NewData, which can
    ''' also be called directly through ISasControls.
    ''' </summary>
    Private Sub dcSuDataControl_AddNew(ByVal Sender As Object, ByVal e As DataEventArgs) _
            Handles dcSuDataControl.AddNew
        ' Under Option Compare Text this test ignores case, so "Orders" and "ORDERS" count as the
        ' same group.
        If e.DataGroup <> strDataGroup Then
            Exit Sub
        End If
        NewData()
    End Sub
    ''' <summary>
    ''' Does nothing unless the data control is in MultiBandGrid mode and mBusLayer is set. Any
    ''' exception is logged and not rethrown.
    ''' </summary>
    Public Sub NewData() Implements ISasControls.NewData
        Try
            If (dcSuDataControl.DataOption = DataOptions.MultiBandGrid) AndAlso (Not mBusLayer Is Nothing) Then
                'Multi Band Grid
                BusLayer.SetMultiBandGrid(CType(Me, ISasControls), CType(dcSuDataControl, ISasControls))
                ' The changed flag is cleared only after the business layer has set up the
                ' multi-band grid.
                DataIsChanged = False
            End If
        Catch ex As Exception

            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Because there is no DataGroup test, every Disconnect from the data control unbinds this grid
    ''' and clears its changed flag.
    ''' </summary>
    Private Sub dcSuDataControl_Disconnect(ByVal sender As Object, ByVal e As DataEventArgs) _
       Handles dcSuDataControl.Disconnect
        Try
            DataSource = Nothing
            DataIsChanged = False
        Catch ex As Exception

            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Skips events for other groups and events that arrive while the parent form is closing. In
    ''' the multi-band case it rebuilds through BusLayer. In the additional-select case it rebinds
    ''' to a fresh view over the edit data set.
    ''' </summary>
    Private Sub dcSuDataControl_Edit(ByVal Sender As Object, ByVal e As DataEventArgs) _
        Handles dcSuDataControl.Edit

        If e.DataGroup <> strDataGroup Then
            Exit Sub
        End If
        If ParentFormIsClosing() Then
            Exit Sub
        End If
        Try
            If dcSuDataControl.DataOption = DataOptions.MultiBandGrid Then
                BusLayer.SetMultiBandGrid(CType(Me, ISasControls), CType(dcSuDataControl, ISasControls))
                DataIsChanged = False
            ElseIf AdditionalSelectInfo <> AdditionalSelectInfo.None Then
                'Append additional times
                If (dcSuDataControl.EditDataSet.Tables.Count <= 1) _
                        And (AdditionalSelectInfo <> AdditionalSelectInfo.None_) Then
                    ' This exit also skips the DataViewRefresh call further down, so the grid
                    ' keeps its current data.
                    Exit Sub
                End If
                ' The new view wraps the table chosen by DatasetTableName. Initialized and dvGrid
                ' are reset and DataSource is unbound, with any unbinding error ignored, before
                ' the view is assigned to SearchDataView.
                Dim tmpDataView As New DataView
                tmpDataView.Table = dcSuDataControl.EditDataSet.Tables(DatasetTableName(dcSuDataControl.EditDataSet))
                Initialized = False
                dvGrid = Nothing
                Try
                    DataSource = Nothing
                Catch
                End Try
                Me.SearchDataView = tmpDataView
            End If
            ' This refresh also runs after the multi-band branch, for every grid style except
            ' Search.
            If GridStyle <> GridStyles.Search Then
                '4704
                DataViewRefresh()
            End If
        Catch ex As Exception

            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Maintenance grids copy SortFields straight into the view's Sort. Other styles parse the
    ''' comma list, clear the view sort and band 0's sorted columns, and set a sort indicator per
    ''' column. For example, "Name, Date Desc" gives Name ascending and Date descending. Each name
    ''' is checked with ColumnExists before it is used.
    ''' </summary>
    Private Sub SortGrid()
        'Set sort property of dataview
        Dim strWords As String()
        Dim fld As String
        Dim strDirection As String

        ' Errors here are swallowed without logging, unlike most methods in this class.
        Try
            If GridStyle = GridStyles.Maintenance Then
                If SortFields <> "" Then
                    SearchDataView.Sort = SortFields
                End If
            Else
                '5287
                'SortColumns may be set somewhere else than SortColumn property
                If SortFields > "" Then
                    '4010
                    strWords = SortFields.Split(",")
                    SearchDataView.Sort = ""
                    DisplayLayout.Bands(0).SortedColumns.Clear()
                    For Each fld In strWords
                        If Trim(fld) <> "" Then
                            ' EndsWith is the .NET method and is not governed by Option Compare
                            ' Text, so an entry ending in " desc" fails this test and is looked up
                            ' as a whole column name.
                            If fld.EndsWith(" Desc") Then
                                ' Drops the last five characters, " Desc". For example, "Date
                                ' Desc" (9 characters) gives "Date".
                                strDirection = fld.Substring(0, fld.Length - 5).Trim
                                If ColumnExists(strDirection) Then
                                    DisplayLayout.Bands(0).Columns(strDirection).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Descending
                                End If
                            Else
                                If ColumnExists(fld.Trim) Then
                                    DisplayLayout.Bands(0).Columns(fld.Trim).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                                End If
                            End If
                        End If
                    Next
                ElseIf SortColumns > 0 Then
                    ColumnSort(SortColumns)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Hides tooltips, captures the sort, and merges extra data through BusLayer when both
    ''' ExtraDataSet and BusLayer are set. It then sorts if the merged view has no sort, applies
    ''' control properties if not yet initialized, sets the changed flag, and either scrolls to the
    ''' top or activates the first cell.
    ''' </summary>
    Private Sub DataViewRefresh()
        Dim bolDataIsChanged As Boolean

        Try
            If ParentFormIsClosing() Then Exit Sub
            ' Tooltips stay hidden while the grid is rebuilt. The Finally block shows them again
            ' when CellToolTip is set and a DataSource is bound.
            If DisplayLayout.Override.TipStyleCell <> Infragistics.Win.UltraWinGrid.TipStyle.Hide Then
                DisplayLayout.Override.TipStyleCell = Infragistics.Win.UltraWinGrid.TipStyle.Hide
            End If
            bolFocused = False 'To avoid antomatic first cell activation, if selectionchanged gets called
            ' The saved value is inverted when it is assigned to DataIsChanged further down.
            bolDataIsChanged = DataControlDataIsChanged 'Save the value

            ' With AddBlankLine and no SortFields, the view's current sort is kept in SortFields.
            ' SortGrid can then reapply it if the merged view comes back unsorted.
            If Not SearchDataView Is Nothing Then
                'Save the sort
                If AddBlankLine AndAlso SortFields = "" Then SortFields = SearchDataView.Sort
            End If

            ' Initialized is cleared before the merge. If it is still False afterwards and
            ' SuDataControl is set, SetControlProperties runs.
            If (Not ExtraDataSet Is Nothing) And (Not BusLayer Is Nothing) Then
                'Default data columns 
                Initialized = False
                BusLayer.MergedDataView(CType(Me, ISasControls))
                If SearchDataView.Sort = "" Then
                    SortGrid()
                End If
                If (Not Initialized) And (Not SuDataControl Is Nothing) Then
                    mBusLayer.SetControlProperties(CType(Me, ISasControls))
                End If
            End If
            DataIsChanged = Not bolDataIsChanged 'to force RowUpdate
            ' With no edit selection and no additional select info, the grid only scrolls to its
            ' first row. Otherwise, when there are rows, the first cell is activated.
            If (dcSuDataControl.EditSelection Is Nothing) And (AdditionalSelectInfo = AdditionalSelectInfo.None) Then
                ActiveRowScrollRegion.Scroll(RowScrollAction.FirstRowInRegion)
            ElseIf Rows.Count > 0 Then
                Try
                    Dim oActiveControl As System.Windows.Forms.Control
                    ' The form's active control, or SasForm.TopControl if none is active, is
                    ' remembered. Focus is handed back to it after ActivateCell, so activating a
                    ' cell does not keep focus in the grid. Any error in this block is ignored.
                    oActiveControl = ParentForm.ActiveControl
                    If (oActiveControl Is Nothing) AndAlso (Not SasForm Is Nothing) Then
                        'Form top control --If not set to first control
                        oActiveControl = CType(SasForm.TopControl, Windows.Forms.Control)
                    End If
                    ' Maintenance grids call the one-argument ActivateCell. Other styles pass row
                    ' 0 and column 0.
                    If GridStyle = GridStyles.Maintenance Then
                        ActivateCell(0)
                    Else
                        ActivateCell(0, 0)
                    End If
                    If Not oActiveControl Is Nothing Then
                        ParentForm.ActiveControl = oActiveControl
                        If oActiveControl.Visible AndAlso Not oActiveControl.Focused Then
                            oActiveControl.Focus()
                        End If
                    End If
                Catch
                End Try
            End If
        Catch ex As Exception

            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' This Finally block also runs after the early exit when the form is closing.
            If (CellToolTip) AndAlso (Not DataSource Is Nothing) Then
                If (DisplayLayout.Override.TipStyleCell <> Infragistics.Win.UltraWinGrid.TipStyle.Show) Then
                    DisplayLayout.Override.TipStyleCell = Infragistics.Win.UltraWinGrid.TipStyle.Show
                End If
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Chooses the view for SearchDataView according to DataOption and then always calls
    ''' DataViewRefresh, except on the early exits below.
    ''' </summary>
    Private Sub dcSuDataControl_DataViewRefresh(ByVal Sender As Object, ByVal e As DataEventArgs) _
     Handles dcSuDataControl.DataViewRefresh
        If e.DataGroup <> strDataGroup Then
            Exit Sub
        End If
        Try
            ' In MultiBandGrid mode nothing is assigned, so DataViewRefresh works on the existing
            ' SearchDataView.
            If dcSuDataControl.DataOption = DataOptions.MultiBandGrid Then
                'Multi Band Grid
            ElseIf dcSuDataControl.DataOption = DataOptions.BatchList Then
                SearchDataView = dcSuDataControl.SearchDataView
            ElseIf dcSuDataControl.DataOption = DataOptions.MultipleRows Then
                SearchDataView = dcSuDataControl.SearchDataView
            ElseIf AdditionalSelectInfo <> AdditionalSelectInfo.None Then

                ' The additional-select case needs an edit data set with more than one table.
                ' Otherwise the handler returns without refreshing.
                If dcSuDataControl.EditDataSet Is Nothing Then Exit Sub
                If dcSuDataControl.EditDataSet.Tables.Count <= 1 Then
                    Exit Sub
                End If
                Dim tmpDataView As New DataView
                tmpDataView.Table = dcSuDataControl.EditDataSet.Tables(DatasetTableName(dcSuDataControl.EditDataSet))
                Me.SearchDataView = tmpDataView
            Else
                SearchDataView = dcSuDataControl.SearchDataView
            End If
            DataViewRefresh()
        Catch ex As Exception

            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Acts only for the matching group and grids that are neither NoEdit nor SelectOnly.
    ''' ToolTipHide is called only when the tooltip style was not already Hide. GridSave runs only
    ''' when AdditionalSelectInfo is None. Tooltips are shown again in the SaveDone handler's
    ''' Finally block.
    ''' </summary>
    Private Sub dcSuDataControl_Save(ByVal Sender As Object, ByVal e As DataEventArgs) _
     Handles dcSuDataControl.Save
        Try
            If e.DataGroup = strDataGroup Then
                If Not ((Editable = GridEditOptions.NoEdit) Or (Editable = GridEditOptions.SelectOnly)) Then
                    If DisplayLayout.Override.TipStyleCell <> Infragistics.Win.UltraWinGrid.TipStyle.Hide Then
                        DisplayLayout.Override.TipStyleCell = Infragistics.Win.UltraWinGrid.TipStyle.Hide
                        ToolTipHide()
                    End If
                    If AdditionalSelectInfo = AdditionalSelectInfo.None Then
                        GridSave()
                    End If
                End If
            End If
        Catch ex As Exception

            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' With ReloadOnSave set, nothing is merged here. Otherwise, grids not in MultiBandGrid mode
    ''' re-merge the extra data and reapply SortFields, because MergedDataView leaves a new view
    ''' behind. DataIsChanged is set to True on every path that does not throw.
    ''' </summary>
    Private Sub dcSuDataControl_SaveDone(ByVal Sender As Object, ByVal e As UpdateEventArgs) _
        Handles dcSuDataControl.SaveDone
        If e.DataGroup <> strDataGroup Then
            Exit Sub
        End If
        Try
            If dcSuDataControl.ReloadOnSave Then
            ElseIf dcSuDataControl.DataOption <> DataOptions.MultiBandGrid Then
                If Not ExtraDataSet Is Nothing And Not BusLayer Is Nothing Then
                    BusLayer.MergedDataView(CType(Me, ISasControls))
                    'Apply sort
                    If SortFields <> "" Then SearchDataView.Sort = SortFields
                End If
            End If
            DataIsChanged = True
        Catch ex As Exception
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            If (CellToolTip) AndAlso (Not DataSource Is Nothing) Then
                If (DisplayLayout.Override.TipStyleCell <> Infragistics.Win.UltraWinGrid.TipStyle.Show) Then
                    DisplayLayout.Override.TipStyleCell = Infragistics.Win.UltraWinGrid.TipStyle.Show
                End If
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Acts only for the matching group, a DataFieldName other than Unknown, and a positive
    ''' BatchKey. For example, with key 57, a row tagged Changed whose field holds 0 is set to 57
    ''' and passed to RowUpdate. Rows tagged Unknown are stamped only in NoEdit grids. With a
    ''' primary key field set, a DBNull key also qualifies the row.
    ''' </summary>
    Private Sub dcSuDataControl_SetBatchKey(ByVal sender As Object, ByVal e As DataEventArgs) _
    Handles dcSuDataControl.SetBatchKey
        Try
            If e.DataGroup = strDataGroup Then
                If DataFieldName <> Fields.Unknown Then
                    intBatchKey = dcSuDataControl.BatchKey
                    If intBatchKey > 0 Then
                        Dim r As UltraGridRow
                        Dim rowEnum As RowEnumerator = Rows.GetEnumerator
                        While rowEnum.MoveNext
                            r = rowEnum.Current
                            Dim intValidation As ValidationCodes
                            ' The row Tag is read as a Byte and compared with ValidationCodes. A
                            ' Tag of Nothing converts to 0, while a Tag that cannot convert
                            ' throws. The outer Catch then logs the error and stops the loop.
                            intValidation = CType(r.Tag, Byte)
                            If intValidation = ValidationCodes.Changed Then
                                If EVDEREL.EVDERELNumbers.IntegerValue(r.Cells(DataFieldName.ToString).Value) = 0 Then
                                    r.Cells(DataFieldName.ToString).Value = intBatchKey
                                    RowUpdate(r)
                                End If
                            ElseIf intValidation = ValidationCodes.Unknown Then
                                If Editable = GridEditOptions.NoEdit Then
                                    '14488
                                    If PrimaryKeyFieldName = Fields.Unknown Then
                                        If EVDEREL.EVDERELNumbers.IntegerValue(r.Cells(DataFieldName.ToString).Value) = 0 Then
                                            r.Cells(DataFieldName.ToString).Value = intBatchKey
                                            RowUpdate(r)
                                        End If
                                    Else
                                        If (r.Cells(PrimaryKeyFieldName.ToString).Value Is System.DBNull.Value) OrElse _
                                        (EVDEREL.EVDERELNumbers.IntegerValue(r.Cells(DataFieldName.ToString).Value) = 0) Then
                                            r.Cells(DataFieldName.ToString).Value = intBatchKey
                                            RowUpdate(r)
                                        End If
                                    End If
                                End If
                            End If
                        End While
                    End If
                End If
            End If
        Catch ex As Exception
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Other groups and NoEdit grids are ignored. When DoValidate is off, only RowUpdate runs. A
    ''' failed Validate marks this control's DataValid as False, and this handler never sets it back
    ''' to True.
    ''' </summary>
    Private Sub dcSuDataControl_Validate(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcSuDataControl.Validate
        If e.DataGroup <> strDataGroup Then
            Exit Sub
        End If
        If Editable = GridEditOptions.NoEdit Then
            Exit Sub
        End If
        If Not (DoValidate) Then
            RowUpdate()
            Exit Sub
        End If
        If Not Validate(e.Selection) Then
            dcSuDataControl.DataValid(CType(Me, ISasControls)) = False
        End If
    End Sub

#End Region

    ''' <summary>
    ''' By default, earlier conditions on the column are cleared, so the new condition replaces
    ''' them. With ClearPreviousFilter False, conditions accumulate. Clearing also turns on row
    ''' filtering for the column and sets the band to AllRowsInBand mode. A missing column is
    ''' ignored.
    ''' </summary>
    Public Sub ColumnFilterAdd(ByVal ColumnKey As String, Optional ByVal BandIndex As Integer = 0, Optional ByVal FilterComparisionOperator As Global.Infragistics.Win.UltraWinGrid.FilterComparisionOperator = Global.Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, Optional ByVal CompareValue As Object = Nothing, Optional ByVal ClearPreviousFilter As Boolean = True)
        Try

            If Not ColumnExists(ColumnKey, BandIndex) Then Exit Sub
            If ClearPreviousFilter Then
                ColumnFilterClear(ColumnKey, BandIndex)
            End If
            DisplayLayout.Bands(BandIndex).ColumnFilters(ColumnKey).FilterConditions.Add(FilterComparisionOperator, CompareValue)
        Catch ex As Exception
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Appends a condition without clearing and sets how the conditions combine. For example, calls
    ''' with &gt;= 10 and &lt;= 20 and the And operator filter the column to the range 10 to 20.
    ''' </summary>
    Public Sub ColumnFilterAdd(ByVal ColumnKey As String, ByVal BandIndex As Integer, ByVal FilterComparisionOperator As Global.Infragistics.Win.UltraWinGrid.FilterComparisionOperator, ByVal CompareValue As Object, ByVal LogicalOperator As Global.Infragistics.Win.UltraWinGrid.FilterLogicalOperator)
        '14765
        Try
            If Not ColumnExists(ColumnKey, BandIndex) Then Exit Sub
            DisplayLayout.Bands(BandIndex).ColumnFilters(ColumnKey).FilterConditions.Add(FilterComparisionOperator, CompareValue)
            DisplayLayout.Bands(BandIndex).ColumnFilters(ColumnKey).LogicalOperator = LogicalOperator
        Catch ex As Exception
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Every column in the band is made filterable and has its conditions cleared. The band's
    ''' filter mode is set to AllRowsInBand. An invalid BandIndex throws, and the error is logged.
    ''' </summary>
    Public Sub ColumnFiltersClear(ByVal BandIndex As Integer)
        Try

            Dim nGridBand As UltraGridBand
            Dim nGridColumn As UltraGridColumn
            nGridBand = DisplayLayout.Bands(BandIndex)

            Dim ColumnEnum As ColumnEnumerator = nGridBand.Columns.GetEnumerator()
            While ColumnEnum.MoveNext
                nGridColumn = ColumnEnum.Current
                nGridBand.Columns(nGridColumn.Key).AllowRowFiltering = Infragistics.Win.DefaultableBoolean.True
                nGridBand.Override.RowFilterMode = Infragistics.Win.UltraWinGrid.RowFilterMode.AllRowsInBand
                nGridBand.ColumnFilters(nGridColumn.Key).FilterConditions.Clear()
            End While
            nGridBand = Nothing
        Catch ex As Exception
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Does the same as ColumnFiltersClear for one column, and does nothing if the column does not
    ''' exist.
    ''' </summary>
    Public Sub ColumnFilterClear(ByVal ColumnKey As String, ByVal BandIndex As Integer)
        Try
            If Not ColumnExists(ColumnKey, BandIndex) Then Exit Sub
            Dim nGridBand As UltraGridBand
            nGridBand = DisplayLayout.Bands(BandIndex)
            nGridBand.Columns(ColumnKey).AllowRowFiltering = Infragistics.Win.DefaultableBoolean.True
            nGridBand.Override.RowFilterMode = Infragistics.Win.UltraWinGrid.RowFilterMode.AllRowsInBand
            nGridBand.ColumnFilters(ColumnKey).FilterConditions.Clear()
            nGridBand = Nothing
        Catch ex As Exception
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Band 0's filters are always cleared first, so passing Nothing or an empty array just removes
    ''' all filters. Entries whose ColumnIndex is negative are skipped. Only SystemException is
    ''' caught here, and it is logged through SharedFunctions.
    ''' </summary>
    Public Sub FilterGrid(ByVal ColumnFilters() As NortaNix.ColumnFilter)
        Dim CurrentColumn As NortaNix.ColumnFilter
        Dim intIdx As Integer
        Try
            DisplayLayout.Bands(0).ColumnFilters.ClearAllFilters()
            If Not ColumnFilters Is Nothing Then
                For Each CurrentColumn In ColumnFilters
                    intIdx = ColumnIndex(CurrentColumn.ColumnKey, 0)
                    If intIdx >= 0 Then

                        DisplayLayout.Bands(0).ColumnFilters(intIdx).LogicalOperator = CurrentColumn.LogicalOperator
                        DisplayLayout.Bands(0).ColumnFilters(intIdx).FilterConditions.Add(CurrentColumn.FilterComparison, CurrentColumn.FilterValue)
                    End If
                Next
            End If

        Catch ex As System.SystemException
            SharedFunctions.LogSystemException(Me, ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' DontInitialize stays True during the change and is restored in Finally, so nested calls keep
    ''' the caller's setting. A missing column is added to the underlying table when AddToTable is
    ''' set and a view with a table exists. Otherwise it is added to band 0 only.
    ''' </summary>
    Public Sub ColumnAdd(ByVal ColumnKey As String, ByVal ColumnCaption As String, ByVal Hide As Boolean, ByVal Style As Infragistics.Win.UltraWinGrid.ColumnStyle, ByVal DataType As System.Type, ByVal AddToTable As Boolean, ByVal VisiblePosition As Integer)
        Dim bolOldDontInitialize As Boolean

        bolOldDontInitialize = DontInitialize
        Try
            DontInitialize = True
            If Not ColumnExists(ColumnKey) Then
                'Column needs to be added to datatable
                Try
                    If (Not SearchDataView Is Nothing) AndAlso (Not SearchDataView.Table Is Nothing) AndAlso AddToTable Then
                        SearchDataView.Table.Columns.Add(New System.Data.DataColumn(ColumnKey, DataType))
                        ' DataColumn takes no caption, so the caption is applied to band 0 through
                        ' ColumnHeader.
                        ColumnHeader(ColumnKey, ColumnCaption, 0)
                    Else
                        DisplayLayout.Bands(0).Columns.Add(ColumnKey, ColumnCaption)
                    End If
                Catch myException As Exception
                    'Might add the column to the datatable twice
                End Try
            End If
            ' If the add above failed silently, this line throws, and the error is logged. A
            ' negative VisiblePosition leaves the column's position unchanged.
            DisplayLayout.Bands(0).Columns(ColumnKey).Hidden = Hide
            DisplayLayout.Bands(0).Columns(ColumnKey).Style = Style
            If VisiblePosition >= 0 Then
                DisplayLayout.Bands(0).Columns(ColumnKey).Header.VisiblePosition = VisiblePosition
            End If
        Catch ex As Exception
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            DontInitialize = bolOldDontInitialize
        End Try
    End Sub

    ''' <summary>
    ''' Adds a String column with default style, outside the data table, and with its position left
    ''' unchanged.
    ''' </summary>
    Public Sub ColumnAdd(ByVal ColumnKey As String, ByVal ColumnCaption As String, ByVal Hide As Boolean)
        Dim bolOldDontInitialize As Boolean

        bolOldDontInitialize = DontInitialize
        Try
            ColumnAdd(ColumnKey, ColumnCaption, Hide, Infragistics.Win.UltraWinGrid.ColumnStyle.Default, GetType(System.String), False, -1)
        Catch ex As Exception
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            DontInitialize = bolOldDontInitialize
        End Try
    End Sub

    ''' <summary>
    ''' The key is also used as the caption.
    ''' </summary>
    Public Sub ColumnAdd(ByVal ColumnKey As String, ByVal Hide As Boolean)
        ColumnAdd(ColumnKey, ColumnKey, Hide, Infragistics.Win.UltraWinGrid.ColumnStyle.Default, GetType(System.String), False, -1)
    End Sub
    ''' <summary>
    ''' The core overload receives -1, and the position is then set directly. As a result, negative
    ''' values are also assigned here.
    ''' </summary>
    Public Sub ColumnAdd(ByVal ColumnKey As String, ByVal Hide As Boolean, ByVal VisiblePosition As Integer)
        Try
            ColumnAdd(ColumnKey, ColumnKey, Hide, Infragistics.Win.UltraWinGrid.ColumnStyle.Default, GetType(System.String), False, -1)
            DisplayLayout.Bands(0).Columns(ColumnKey).Header.VisiblePosition = VisiblePosition
        Catch ex As Exception
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#Region " Column Resizing"

    ''' <summary>
    ''' bolDontResizeColumn turns off every resize method. The column is sized by its content and
    ''' then fitted to its header when headers are visible and bolAutoResizeHeaders is set. Errors
    ''' are ignored.
    ''' </summary>
    Public Sub ColumnAutoResize(ByVal ColumnKey As String, ByVal ResizeOption As Infragistics.Win.UltraWinGrid.PerformAutoSizeType, ByVal BandIndex As Integer)
        If bolDontResizeColumn Then Exit Sub
        Try
            If Not ColumnExists(ColumnKey, BandIndex) Then Exit Sub
            DisplayLayout.Bands(BandIndex).Columns(ColumnKey).PerformAutoResize(ResizeOption, False)
            If HeadersVisible And bolAutoResizeHeaders Then
                SharedFunctions.ColumnSizeToHeader(DisplayLayout.Bands(BandIndex).Columns(ColumnKey), Me.Font, GridStyle = GridStyles.Maintenance, AdditionalBufferCharacters)
            End If
        Catch ex As Exception
        End Try
    End Sub
    Public Sub ColumnsAutoResize()
        If bolDontResizeColumn Then Exit Sub
        Try
            ' For example, with RowsToResize at 200 and 150 rows, all rows are measured. With 5000
            ' rows, only visible rows are measured, unless the grid is a Maintenance grid.
            If (GridStyle = GridStyles.Maintenance) Or (Rows.Count <= RowsToResize) Then
                ColumnsAutoResize(Infragistics.Win.UltraWinGrid.PerformAutoSizeType.AllRowsInBand, HeadersVisible And bolAutoResizeHeaders, 0)
            Else
                ColumnsAutoResize(Infragistics.Win.UltraWinGrid.PerformAutoSizeType.VisibleRows, HeadersVisible And bolAutoResizeHeaders, 0)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub ColumnsAutoResize(ByVal ResizeOption As Infragistics.Win.UltraWinGrid.PerformAutoSizeType, ByVal BandIndex As Integer)
        ColumnsAutoResize(ResizeOption, HeadersVisible And bolAutoResizeHeaders, BandIndex)
    End Sub
    ''' <summary>
    ''' Resizes every non-hidden column in the band. When VisibleRows is asked for but there are few
    ''' rows, all rows are measured. When the grid is not visible but has many rows, the first
    ''' RowsToResize rows are measured instead.
    ''' </summary>
    Public Sub ColumnsAutoResize(ByVal ResizeOption As Infragistics.Win.UltraWinGrid.PerformAutoSizeType, ByVal IncludeHeader As Boolean, ByVal BandIndex As Integer)
        '6215
        If bolDontResizeColumn Then Exit Sub

        Try
            For intIdx As Integer = 0 To DisplayLayout.Bands(BandIndex).Columns.Count - 1
                With DisplayLayout.Bands(BandIndex).Columns(intIdx)
                    If Not (.Hidden) Then
                        If (ResizeOption = PerformAutoSizeType.VisibleRows) And ((Not Me.Visible) Or (Me.Rows.Count <= RowsToResize)) Then
                            '4203
                            If Me.Rows.Count <= RowsToResize Then
                                .PerformAutoResize(PerformAutoSizeType.AllRowsInBand, False)
                            Else
                                .PerformAutoResize(RowsToResize)
                            End If
                        Else
                            '16898
                            .PerformAutoResize(ResizeOption, False)
                        End If
                        '14176 AutoResizeMaxCharacters
                        If AutoResizeMaxCharacters > 0 Then
                            ' The width is capped at AutoResizeMaxCharacters times the font size
                            ' in points. For example, 40 × 8.25 = 330 pixels. The cap is converted
                            ' with IntegerValue, and a value of 0 or less means no cap.
                            If .Width > AutoResizeMaxCharacters * Me.Font.SizeInPoints Then
                                .Width = EVDEREL.EVDERELNumbers.IntegerValue(AutoResizeMaxCharacters * Me.Font.SizeInPoints)
                            End If
                        End If
                        ' Header fitting runs after the cap has been applied.
                        If IncludeHeader Then
                            SharedFunctions.ColumnSizeToHeader(DisplayLayout.Bands(BandIndex).Columns(intIdx), Me.Font, GridStyle = GridStyles.Maintenance, AdditionalBufferCharacters)
                        End If
                    End If
                End With
            Next

        Catch
        End Try
    End Sub

#End Region

End Class
