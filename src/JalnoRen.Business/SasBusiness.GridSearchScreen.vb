' Runs the lookup search for a grid cell. The first SearchDataView overload gets a procedure name
' and parameters from SearchProcedure, loads the rows through the second overload, lets
' SearchDataViewFilter narrow them and sorts by the column. The four-argument SearchScreen builds
' the procedure, filters, sorts and button flags for the ten-argument overload, which shows the
' Search dialog and hands the view and chosen row back through its ByRef arguments. When the
' dialog returns searchNew, the three-argument overload copies the chosen row into the cell and
' its sibling columns and starts validation. Option Compare Text makes the = and <> string checks
' below case-insensitive.
Option Compare Text

#Region " Imports "

Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces
Imports System.Data.SqlClient
Imports EVDEREL
Imports NortaNix.SU
Imports System.Text.RegularExpressions
Imports System.Data

#End Region

Partial Public Class SasBusiness

#Region " Searching "
    'Virtual Search Functions
    Protected Overridable Function SearchDataView(ByRef suGrid1 As SuGrid, ByRef suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell, ByVal ColumnKey As String, ByVal ParentColumnKey As String, ByVal FullSearch As Boolean) As DataView
        Try
            Dim Parameters() As SqlParameter = Nothing
            Dim HasDependantParameter, HasExcludeParameter As Boolean
            Dim strSearchProc As String = SearchProcedure(suGrid1, suGridCell, ColumnKey, ParentColumnKey, Parameters, HasDependantParameter, HasExcludeParameter, FullSearch)

            ' An empty procedure name means no search applies to this column, so no view is built.
            If strSearchProc = "" Then Return Nothing

            Dim dv As DataView
            ' These arguments match the overload taking a procedure name and an SqlParameter
            ' array, which subclasses can override to load rows another way.
            dv = SearchDataView(suGrid1, suGridCell, ColumnKey, strSearchProc, Parameters)

            If dv Is Nothing = False Then
                SearchDataViewFilter(suGrid1, suGridCell, ColumnKey, ParentColumnKey, dv)
                ' The view is sorted only when it has a column named like the grid column, because
                ' setting Sort to a missing column raises an exception.
                If dv.Table.Columns.IndexOf(ColumnKey) >= 0 Then
                    dv.Sort = ColumnKey
                End If
            End If


            Return dv
        Catch ex As Exception
            ' Errors are logged, and Nothing is returned just as for an empty procedure, so
            ' callers must treat Nothing as having no rows.
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            Return Nothing
        End Try
    End Function

    Protected Overridable Function SearchDataView(ByRef suGrid1 As SuGrid, ByRef suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell, ByVal ColumnKey As String, ByVal strSearchProc As String, ByVal Parameters() As SqlParameter) As DataView
        Return GetDataView(strSearchProc, Parameters)
    End Function

    Protected Overridable Sub SearchDataViewFilter(ByRef suGrid1 As SuGrid, ByRef suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell, ByVal ColumnKey As String, ByVal ParentColumnKey As String, ByRef dv As DataView)
        Try
            If dv Is Nothing OrElse dv.Table Is Nothing Then Exit Sub

            Select Case ParentColumnKey
                ' Only the house-key parent column is filtered here, and this assignment replaces
                ' any RowFilter the view already had.
                Case SU.Fields.cpeHouseKey.ToString
                    'Remove the Open House button from the House search view.
                    dv.RowFilter = SU.Fields.cbtHouseKey.ToString & ">'1'"
            End Select
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Friend Overridable Function SearchScreen(ByRef suGrid1 As SuGrid, ByRef suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell, ByRef SearchDataView As DataView, ByRef ReturnedDataRow As DataRow) As NortaNix.SearchSelection
        ' The dialog is not opened when the grid has searching turned off.
        If suGrid1.SearchPerform = False Then Return NortaNix.SearchSelection.searchCancel
        Dim Parameters() As SqlParameter = Nothing
        Dim HasDependantParameter, HasExcludeParameter As Boolean
        ' Both flags start True before SearchProcedure gets them. The house form then forces them
        ' False.
        HasDependantParameter = True
        HasExcludeParameter = True
        Dim strSearchProc As String = SearchProcedure(suGrid1, suGridCell, suGridCell.Column.Key, "", Parameters, HasDependantParameter, HasExcludeParameter, True)


        Dim columnFilters() As NortaNix.ColumnFilter = SearchColumnFilters(suGrid1, suGridCell, suGridCell.Column.Key)
        Dim columnSorts() As NortaNix.ColumnSort = SearchColumnSorts(suGrid1, suGridCell)
        If suGrid1.SasForm.Name = NortaNix.SU.Forms.frmHouse.ToString Then
            'Hide the Add and Edit buttons
            HasDependantParameter = False
            HasExcludeParameter = False
        End If

        ' HasDependantParameter is passed as AddButton and HasExcludeParameter as EditButton.
        Return SearchScreen(suGrid1, suGridCell, SearchDataView, ReturnedDataRow, strSearchProc, Parameters, columnFilters, columnSorts, HasDependantParameter, HasExcludeParameter)
    End Function

    Friend Overridable Function SearchScreen(ByRef suGrid1 As SuGrid, ByRef suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell, ByRef SearchDataView As DataView, ByRef ReturnedDataRow As DataRow, ByVal strSearchProc As String, ByVal Parameters() As SqlParameter, ByVal columnFilters() As NortaNix.ColumnFilter, ByVal columnSorts() As NortaNix.ColumnSort, ByVal AddButton As Boolean, ByVal EditButton As Boolean) As NortaNix.SearchSelection
        ' Search is created before the Try so that the Finally block can clear it on every path.
        Dim Search As New Search
        Try
            Dim search_Selection As NortaNix.SearchSelection
            ' The grid serves as the controls viewer unless the cell's value list is a
            ' suGridDropDown. In that case the dropdown is used instead, and the help namespace
            ' comes from the dropdown's form.
            Dim ControlsViewer As ISasControls = suGrid1
            Dim strSearchTitle As String = SearchTitle(suGrid1, suGridCell)
            Dim strSearchView As String = ""
            Dim selectedColumn As NortaNix.SU.Fields
            Try
                ' A column key that is not an SU.Fields name leaves selectedColumn at 0.
                selectedColumn = CType([Enum].Parse(GetType(NortaNix.SU.Fields), suGridCell.Column.Key), SU.Fields)
            Catch ex As Exception
                selectedColumn = 0
            End Try

            If suGridCell.ValueListResolved Is Nothing = False AndAlso TypeOf (suGridCell.ValueListResolved) Is suGridDropDown Then controlsViewer = CType(suGridCell.ValueListResolved, suGridDropDown)
            Dim HelpNameSpace As String = ""
            If controlsViewer.SasForm Is Nothing = False Then HelpNameSpace = controlsViewer.SasForm.HelpNameSpace


            Dim searchRowFilter As String = ""
            ' The caller's current RowFilter is passed on so the dialog opens with the same
            ' filter.
            If SearchDataView Is Nothing = False Then searchRowFilter = SearchDataView.RowFilter

            ' SearchShow takes EditButton before AddButton, the reverse of this method's parameter
            ' order.
            search_Selection = Search.SearchShow(strSearchProc, strSearchTitle, SearchDataView, False, EditButton, AddButton, selectedColumn, strSearchView, Parameters, columnFilters, columnSorts, Me, controlsViewer, HelpNameSpace, "", searchRowFilter)
            ' The caller's view and row are overwritten with whatever the dialog holds, even when
            ' the user cancels.
            SearchDataView = Search.SearchDataView
            ReturnedDataRow = Search.SearchDataRow


            ' Saved filters and sorts are stored under the column key, so each column keeps its
            ' own search settings.
            If Search.SavedSelections = True Then suGrid1.SaveSearchSettings(suGridCell.Column.Key, Search.SearchColumnFilters, Search.SearchColumnSorts)
            If Search.SearchDataViewRefreshed = True Then
                ' Pending window messages are processed only when the dropdown refresh reports
                ' True.
                If DropDownDataViewRefresh(suGrid1, suGridCell, SearchDataView, Search.SearchColumnFilters, Search.SearchColumnSorts) = True Then Application.DoEvents()
            End If


            ' A searchNew selection sends the chosen row to the three-argument overload. That
            ' call's result is ignored, so the dialog's own selection is returned.
            If search_Selection = NortaNix.SearchSelection.searchNew Then SearchScreen(suGrid1, suGridCell, ReturnedDataRow)
            Return search_Selection
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            Return NortaNix.SearchSelection.searchCancel
        Finally
            Search = Nothing
        End Try
    End Function

    Friend Overridable Function SearchScreen(ByRef suGrid1 As SuGrid, ByRef suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell, ByRef ReturnedDataRow As DataRow) As NortaNix.SearchSelection
        Dim index As Integer
        Try
            ' A missing or detached row skips the block and returns the enum's default value
            ' rather than searchCancel.
            If ReturnedDataRow Is Nothing = False AndAlso ReturnedDataRow.RowState <> DataRowState.Detached Then
                Dim ignoredFields() As NortaNix.SU.Fields = Nothing
                Dim suGridColumn As NortaNix.SU.Fields
                Dim GridCellFieldValueColumn As NortaNix.SU.Fields
                Dim GridCellKeyColumn As NortaNix.SU.Fields
                ' The outputs are used as follows: suGridColumn names the sibling cell to fill,
                ' GridCellFieldValueColumn the row column that fills it, GridCellKeyColumn the row
                ' column holding the key for this cell, and ignoredFields goes to
                ' ValidationChange.
                GridValidationFields(suGrid1, suGridCell, suGridColumn, GridCellFieldValueColumn, GridCellKeyColumn, ignoredFields)

                'Code is to make sure the Active State of the Column Value is set
                If suGridCell.ValueListResolved Is Nothing = False AndAlso TypeOf (suGridCell.ValueListResolved) Is suGridDropDown Then
                    Try
                        ' If parsing fails, GridCellFieldValueColumn keeps the value set by
                        ' GridValidationFields.
                        GridCellFieldValueColumn = CType([Enum].Parse(GetType(NortaNix.SU.Fields), CType(suGridCell.ValueListResolved, suGridDropDown).ValueMember), NortaNix.SU.Fields)
                    Catch ex As Exception
                        'This error is handled when the grid field is updated. It would mean that the ValueMember is bad on the 
                        'ValueList for this field. Cannot use a CONST for the ValueMember with this feature. If it is like this then
                        'the search won't assign the value to the field correctly.
                    End Try
                End If

                'Code is to make sure that the data from the selected seach row matches in the sub grid cell columns
                Dim ColumnsSet As Boolean = False

                ' The key is copied into this cell only when the row has the key column and this
                ' cell is not itself the sibling target column.
                If ReturnedDataRow.Table.Columns.IndexOf(GridCellKeyColumn.ToString) >= 0 And Not suGridColumn.ToString = suGridCell.Column.Key Then
                    suGridCell.Value = ReturnedDataRow.Item(GridCellKeyColumn.ToString)
                    ColumnsSet = True
                End If
                ' This branch runs only when the cell is still DBNull after that step and the key
                ' column name ends in Key.
                If suGridCell.ValueListResolved Is Nothing = False AndAlso TypeOf (suGridCell.ValueListResolved) Is suGridDropDown AndAlso suGridCell.Value Is DBNull.Value AndAlso GridCellKeyColumn.ToString.EndsWith("Key") Then
                    'The grid is being updated with the key. The infragistics code is to update the active/visible value 
                    'but since it doesn't have a corresponding ID it has no way to finish. We try to find a Key ID column
                    'and use that to update the searched value to the visible part.
                    Try
                        ' The column key is turned into a display column, for example cpeRoomKey
                        ' becomes cpeRoomID. The $ anchor makes only a trailing Key change.
                        Dim strResolvableColumn As String = System.Text.RegularExpressions.Regex.Replace(suGridCell.Column.Key, "Key$", "ID")
                        If ReturnedDataRow.Table.Columns.IndexOf(strResolvableColumn) >= 0 Then
                            ' GetValue looks up the row's display text in the value list and
                            ' returns the matching data value. It stores the match position in
                            ' index, and the data value is then converted to an Integer.
                            Dim resolvedValue As Integer = EVDERELNumbers.IntegerValue(suGridCell.ValueListResolved.GetValue(ReturnedDataRow.Item(strResolvableColumn).ToString, index))
                            suGridCell.Value = resolvedValue
                            ColumnsSet = True
                        End If
                    Catch ex As Exception

                    End Try
                ElseIf suGridColumn <> 0 AndAlso ReturnedDataRow.Table.Columns.IndexOf(GridCellFieldValueColumn.ToString) >= 0 Then

                    ' The sibling cell in the same grid row gets the row's value column.
                    suGridCell.Row.Cells(suGridColumn.ToString).Value = ReturnedDataRow.Item(GridCellFieldValueColumn.ToString)
                    ' An empty sibling text after the write leads to a second attempt. The key is
                    ' first set on this cell through SetValue, and then the sibling is written
                    ' again.
                    If suGridCell.Row.Cells(suGridColumn.ToString).Text = "" And ReturnedDataRow.Table.Columns.IndexOf(GridCellKeyColumn.ToString) >= 0 Then
                        'It couldn't validate so set the value here
                        'Try it again
                        suGridCell.SetValue(ReturnedDataRow.Item(GridCellKeyColumn.ToString), True)
                        suGridCell.Row.Cells(suGridColumn.ToString).Value = ReturnedDataRow.Item(GridCellFieldValueColumn.ToString)
                        ColumnsSet = True
                    End If
                End If

                ' As a last resort, the dropdown's ValueMember column is read from the row when
                ' nothing else set the cell.
                If ColumnsSet = False Then
                    If suGridCell.ValueListResolved Is Nothing = False AndAlso TypeOf (suGridCell.ValueListResolved) Is suGridDropDown Then
                        With CType(suGridCell.ValueListResolved, suGridDropDown)
                            If .ValueMember <> "" AndAlso _
                                ReturnedDataRow.Table.Columns.IndexOf(.ValueMember) >= 0 Then
                                suGridCell.Value = ReturnedDataRow.Item(.ValueMember)
                                ColumnsSet = True
                            End If
                        End With
                    End If
                End If
                ' The cell is resized before validation runs, so its layout reflects the new
                ' value.
                suGrid1.CellAfterEditResize(suGridCell)

                ' Validation of the new row runs only when ValidateAdditional agrees, but
                ' searchNew is returned either way.
                If ValidateAdditional(suGrid1, suGridCell, ReturnedDataRow) = True Then suGrid1.ValidationChange(suGridCell, ReturnedDataRow, ignoredFields, ValidationCodes.addNewRow)
                Return NortaNix.SearchSelection.searchNew
            End If
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            ' Any failure while copying values is logged and reported as a cancel.
            Return NortaNix.SearchSelection.searchCancel
        End Try
    End Function

    Friend Overridable Function SearchTitle(ByVal suGrid1 As SuGrid, ByRef suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell) As String
        Dim columnKey As String
        columnKey = suGridCell.Column.Key
        ' The title depends on the column key. For most columns it is the header caption plus "
        ' Search", so a caption of Room gives "Room Search".
        Select Case columnKey
            'Special cases for validation for room and entity columns
            Case SU.Fields.cpeEntitySpaceKey.ToString, SU.Fields.cpeEntitySpaceIDView.ToString, SU.Fields.cpeRoomKey.ToString, SU.Fields.cpeRoomNumber.ToString
                ' For room and entity-space columns, the grid's table decides the title, and other
                ' tables fall back to the caption.
                Select Case suGrid1.DataTableName
                    Case SU.Tables.cod_Room
                        Return "Room Search"
                    Case SU.Tables.cpe_EntitySpace
                        Return "Entity Search"
                    Case Else
                        Return CType(suGridCell.Column.Header, Infragistics.Win.UltraWinGrid.UltraGridColumnHeader).Caption & " Search"
                End Select
            Case SU.Fields.erpLoc2Key.ToString, SU.Fields.erpLoc1Key.ToString
                ' Location key columns take their title from the eurDescription cell text of the
                ' same row instead of the header.
                Return CType(suGridCell.Row.Cells(SU.Fields.eurDescription.ToString).Text, String) & " Search"
            Case Else
                Return CType(suGridCell.Column.Header, Infragistics.Win.UltraWinGrid.UltraGridColumnHeader).Caption & " Search"
        End Select
    End Function

#End Region

End Class
