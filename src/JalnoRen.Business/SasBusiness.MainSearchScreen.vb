' Runs searches and loads the chosen record for editing, merges school-month rows into a
' school-year view, and routes interface-typed controls to type-specific overloads for saving and
' grid work. MainSearchScreen1 dispatches to the form-and-control or control-only
' MainSearchScreen, and each of those works the same way. It gets a procedure and its parameters,
' shows a Search dialog, and stores the dialog's filters, sorts and view back on the control. It
' then either takes the chosen row as it is or reselects the record by key. When the reselect
' returns several rows, a second dialog runs through the (SuDataControl, Search) overload, which
' trims the dataset to the one row picked. Option Compare Text makes every string comparison here,
' including the Select Case on table names, ignore case.
Option Compare Text

Imports CookComputing.XmlRpc
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinTabControl
Imports System.Data
Imports System.IO.Stream
Imports System.Resources
Imports System.Windows.Forms
Imports System.Management
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Excel
Imports JalnoRen.Data.SqlHelper
Imports JalnoRen.SasControls
Imports JalnoRen.SasForms

Imports SU = NortaNix.SU

Imports JalnoRen.Interfaces

Imports EVDEREL.EVDERELNumbers
Imports EVDEREL.EVDERELStrings

Partial Public Class SasBusiness
    Inherits System.Object
    Implements IBusiness, IDisposable

    ''' <summary>
    ''' MainSearchProcedure supplies the procedure name and fills SearchParms, which then become the
    ''' command parameters. The method returns Nothing when there is no procedure to run, and also
    ''' after any exception, which is logged.
    ''' </summary>
    Public Overridable Function MainDataView(ByVal SasBaseForm1 As ISasForms, SuDataControl1 As SuDataControl, FullSearch As Boolean) As DataView
        Try
            Dim SearchParms As SqlClient.SqlParameter() = Nothing

            Dim ProcedureName As String = MainSearchProcedure(SasBaseForm1, SearchParms, FullSearch)
            ' An empty name or the name of Search.None means there is nothing to run. Because of
            ' Option Compare Text, this match ignores case.
            If (ProcedureName = "") Or (ProcedureName = SU.Procedures.Search.None.ToString) Then
                Return Nothing
            End If
            Dim SortString As String
            Dim dv As DataView = GetDataView(ProcedureName, SearchParms)
            SortString = Me.SortString(SasBaseForm1)
            ' Setting DataView.Sort to a column the result lacks throws. The empty inner Catch
            ' keeps that from losing the data, so the view is then returned unsorted.
            Try
                If SortString <> "" Then dv.Sort = SortString
            Catch ex As Exception
            End Try
            Return dv
        Catch ex As Exception
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Passes 0 as the BatchKeyName, which is the default value of the SU.Fields enum.
    ''' </summary>
    Public Overridable Function MainDataView(ByVal ProcedureName As String, ByVal lngBatchKey As Long) As DataView Implements IBusiness.MainDataView
        Return MainDataView(ProcedureName, lngBatchKey, 0)
    End Function

    Public Overridable Function MainDataView(ByVal ProcedureName As String, ByVal lngBatchKey As Long, _
                                                ByVal BatchKeyName As SU.Fields) As DataView Implements IBusiness.MainDataView
        Try
            ' Starts from no parameters and lets the private overload build the array from the
            ' batch key.
            Dim SearchParms As SqlClient.SqlParameter() = Nothing

            Return MainDataView(ProcedureName, SearchParms, lngBatchKey, BatchKeyName)
        Catch ex As Exception
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return Nothing
    End Function

    Public Overridable Function MainDataView(ByVal ProcedureName As String, ByVal commandParameters() As IDbDataParameter) As DataView Implements IBusiness.MainDataView
        Try
            ' Forwards the caller's parameters with batch key 0 and field 0.
            Return MainDataView(ProcedureName, commandParameters, 0, 0)
        Catch ex As Exception
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Parameters is ByRef, so the array returned by MainSearchParameters replaces the caller's
    ''' variable. This happens even when the empty procedure name then makes the method return
    ''' Nothing.
    ''' </summary>
    Private Function MainDataView(ByVal ProcedureName As String, ByRef Parameters() As SqlClient.SqlParameter, ByVal lngBatchKey As Long, _
                                ByVal BatchKeyName As SU.Fields) As DataView

        Try
            Parameters = MainSearchParameters(Parameters, lngBatchKey, BatchKeyName)

            If ProcedureName = "" Then
                Return Nothing
            End If
            Dim SortString As String
            Dim dv As DataView = GetDataView(ProcedureName, Parameters)
            ' The sort comes from the procedure-name overload of SortString rather than from a
            ' form.
            SortString = Me.SortString(ProcedureName)
            Try
                If SortString <> "" Then dv.Sort = SortString
            Catch ex As Exception
            End Try
            Return dv

        Catch ex As Exception
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' The form supplies the full-search procedure, the caption, the add and edit flags, the key
    ''' field and the sort. The control supplies its saved column filters and sorts and its previous
    ''' search view.
    ''' </summary>
    Protected Function MainSearchScreen(ByVal SasBaseForm1 As ISasForms, SuDataControl1 As SuDataControl) As NortaNix.SearchSelection
        Dim clsSearch As New Search
        Try
            Dim SearchSelection As NortaNix.SearchSelection
            Dim SearchParms As SqlClient.SqlParameter() = Nothing

            Dim ProcedureName As String = MainSearchProcedure(SasBaseForm1, SearchParms, True)
            ' A new DataView over the same table starts with no filter or sort, so the control's
            ' own view is not altered by the dialog. The view is Nothing when the control has not
            ' searched before.
            Dim dvSearchDataView As New DataView
            If SuDataControl1.SearchDataView Is Nothing Then
                dvSearchDataView = Nothing
            Else
                dvSearchDataView.Table = SuDataControl1.SearchDataView.Table
            End If
            Dim ControlObject As ISasControls = SuDataControl1
            ' A grid-select combo that serves as the identity control hosts the dialog instead.
            ' Its form then gives the help namespace, and it keeps the saved filters and sorts.
            If Not SuDataControl1.IdentityControl Is Nothing AndAlso TypeOf SuDataControl1.IdentityControl Is SuComboEntry AndAlso CType(SuDataControl1.IdentityControl, SuComboEntry).SearchImage = SearchImages.GridSelect Then
                ControlObject = SuDataControl1.IdentityControl
            End If
            Dim HelpNameSpace As String = ""
            If Not ControlObject.SasForm Is Nothing Then HelpNameSpace = ControlObject.SasForm.HelpNameSpace

            Dim RowFilter As String = SearchDataViewFilter(SasBaseForm1, SuDataControl1, dvSearchDataView)
            SearchSelection = clsSearch.SearchShow(ProcedureName, SasBaseForm1.SearchCaption, dvSearchDataView, _
                SasBaseForm1.SearchAddIfEmpty, SasBaseForm1.SearchButtonEdit, SasBaseForm1.SearchButtonAdd, SasBaseForm1.KeyFieldName, _
                SortString(SasBaseForm1), SearchParms, SearchColumnFilters(SuDataControl1, False), SearchColumnSorts(SuDataControl1), Me, ControlObject, HelpNameSpace, "", RowFilter)
            ' Settings are saved on whichever object hosted the dialog, chosen by the same
            ' grid-select test as above.
            If clsSearch.SavedSelections Then
                If Not ControlObject Is Nothing AndAlso TypeOf ControlObject Is SuComboEntry AndAlso CType(ControlObject, SuComboEntry).SearchImage = SearchImages.GridSelect Then
                    CType(ControlObject, SuControlParent).SaveSearchSettings(clsSearch.SearchColumnFilters, clsSearch.SearchColumnSorts)
                Else
                    SuDataControl1.SaveSearchSettings(clsSearch.SearchColumnFilters, clsSearch.SearchColumnSorts)
                End If
            End If
            ' The control keeps a copy of the dialog's final table, filter, sort and row-state
            ' filter, so the next search reopens with them. This runs whatever the user chose.
            SuDataControl1.SearchDataView = New DataView(clsSearch.SearchDataView.Table, clsSearch.SearchDataView.RowFilter, clsSearch.SearchDataView.Sort, clsSearch.SearchDataView.RowStateFilter)

            ' MaxRecords is handled exactly like a normal selection.
            If SearchSelection = NortaNix.SearchSelection.Selected Or SearchSelection = NortaNix.SearchSelection.MaxRecords Then
                ' The record key is the first column of the selected row.
                Dim lngKey As Long = IntegerValue(clsSearch.SearchDataRow, 0)

                SuDataControl1.SearchDataRow = clsSearch.SearchDataRow

                ' With the DataView option no select runs: the search row becomes the edit row,
                ' and its table's dataset becomes the edit dataset.
                If SuDataControl1.DataOption = DataOptions.DataView Then
                    SuDataControl1.EditDataRow = clsSearch.SearchDataRow
                    SuDataControl1.EditDataSet = clsSearch.SearchDataView.Table.DataSet
                Else
                    ' Otherwise the record is read again by key through the form's select
                    ' procedure. By default this is a single @Key parameter.
                    Dim dsDataSet As DataSet = GetDataSet(MainSelectProcedure(SasBaseForm1), MainSelectParameters(SasBaseForm1, lngKey))
                    ' A missing dataset, no tables, or an empty first table changes the outcome to
                    ' NoneSelected. It also clears the control's search view, so the next search
                    ' starts fresh.
                    If dsDataSet Is Nothing OrElse dsDataSet.Tables Is Nothing OrElse dsDataSet.Tables.Count = 0 OrElse dsDataSet.Tables(0).Rows.Count = 0 Then
                        SearchSelection = NortaNix.SearchSelection.NoneSelected
                        SuDataControl1.SearchDataView = Nothing
                    Else
                        ' Several rows for one key become a second search. For example, key 42
                        ' returning 3 rows opens a dialog over those 3, and only the row picked
                        ' there is kept. AsSqlParameters converts the IDbDataParameter array that
                        ' Search needs.
                        If dsDataSet.Tables(0).Rows.Count > 1 Then
                            clsSearch.SearchDataView = dsDataSet.Tables(0).DefaultView
                            clsSearch.ProcedureName = MainSelectProcedure(SasBaseForm1)
                            clsSearch.CommandParameters = AsSqlParameters(MainSelectParameters(SasBaseForm1, lngKey))
                            Return MainSearchScreen(SuDataControl1, clsSearch)
                        Else
                            SuDataControl1.EditDataSet = dsDataSet
                        End If
                    End If
                End If
            End If
            Return SearchSelection
        Catch ex As Exception
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            clsSearch = Nothing
        End Try
        ' Reached only after a logged exception; Nothing here is the enum's default value.
        Return Nothing
    End Function

    ''' <summary>
    ''' Works without a form. The procedures, the batch key and its field name all come from the
    ''' control's own properties.
    ''' </summary>
    Protected Function MainSearchScreen(ByVal SuDataControl1 As SuDataControl) As NortaNix.SearchSelection
        Dim clsSearch As New Search
        Try
            Dim SearchSelection As NortaNix.SearchSelection
            Dim SearchParms As SqlClient.SqlParameter() = Nothing

            SearchParms = MainSearchParameters(SearchParms, SuDataControl1.BatchKey, SuDataControl1.BatchKeyName)
            Dim ProcedureName As String = SuDataControl1.ProcedureSearch.ToString
            Dim dvSearchDataView As New DataView
            If SuDataControl1.SearchDataView Is Nothing Then
                dvSearchDataView = Nothing
            Else
                dvSearchDataView.Table = SuDataControl1.SearchDataView.Table
            End If
            Dim HelpNameSpace As String = ""
            If Not SuDataControl1.ParentForm Is Nothing Then HelpNameSpace = SuDataControl1.ParentForm.HelpNameSpace

            Dim RowFilter As String = ""
            If Not dvSearchDataView Is Nothing Then RowFilter = dvSearchDataView.RowFilter
            ' Without an identity control the dialog gets a plain "Search" caption, no add or edit
            ' buttons, key field 0 and no sort. With one, that control supplies the title, buttons
            ' and key field.
            If SuDataControl1.IdentityControl Is Nothing Then
                SearchSelection = clsSearch.SearchShow(ProcedureName, "Search", dvSearchDataView, _
                    False, False, False, 0, "", SearchParms, SearchColumnFilters(SuDataControl1, False), SearchColumnSorts(SuDataControl1), Me, SuDataControl1, HelpNameSpace, "", RowFilter)
            Else
                SearchSelection = clsSearch.SearchShow(ProcedureName, SuDataControl1.IdentityControl.GetSearchTitle, dvSearchDataView, _
                    SuDataControl1.IdentityControl.SearchAddIfEmpty, SuDataControl1.IdentityControl.SearchEditButton, SuDataControl1.IdentityControl.SearchAddButton, SuDataControl1.IdentityControl.KeyFieldName, _
                    "", SearchParms, SearchColumnFilters(SuDataControl1, False), SearchColumnSorts(SuDataControl1), Me, SuDataControl1, HelpNameSpace, "", RowFilter)
            End If
            If clsSearch.SavedSelections Then
                SuDataControl1.SaveSearchSettings(clsSearch.SearchColumnFilters, clsSearch.SearchColumnSorts)
            End If
            ' Unlike the form overload, this stores the dialog's view object itself, not a copy.
            SuDataControl1.SearchDataView = clsSearch.SearchDataView
            If SearchSelection = NortaNix.SearchSelection.Selected Or SearchSelection = NortaNix.SearchSelection.MaxRecords Then
                ' CLng on the first column; a DBNull key throws and ends in the logged Catch.
                Dim lngKey As Long = CLng(clsSearch.SearchDataRow(0))
                If SuDataControl1.DataOption = DataOptions.DataView Then
                    SuDataControl1.EditDataRow = clsSearch.SearchDataRow
                    SuDataControl1.EditDataSet = clsSearch.SearchDataView.Table.DataSet
                Else
                    ' The select uses the control's ProcedureSelect. For the multi-row case,
                    ' MainSelectParameters already returns SqlParameter, so no conversion is
                    ' needed.
                    Dim dsDataSet As DataSet = GetDataSet(SuDataControl1.ProcedureSelect.ToString, MainSelectParameters(SuDataControl1, lngKey))
                    If dsDataSet Is Nothing OrElse dsDataSet.Tables Is Nothing OrElse dsDataSet.Tables.Count = 0 OrElse dsDataSet.Tables(0).Rows.Count = 0 Then
                        SearchSelection = NortaNix.SearchSelection.NoneSelected
                        SuDataControl1.SearchDataView = Nothing
                    ElseIf dsDataSet.Tables(0).Rows.Count > 1 Then
                        clsSearch.SearchDataView = dsDataSet.Tables(0).DefaultView
                        clsSearch.ProcedureName = MainSelectProcedure(SuDataControl1)
                        clsSearch.CommandParameters = MainSelectParameters(SuDataControl1, lngKey)
                        Return MainSearchScreen(SuDataControl1, clsSearch)
                    Else
                        SuDataControl1.EditDataSet = dsDataSet
                    End If
                End If
            End If
            Return SearchSelection
        Catch ex As Exception
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            clsSearch = Nothing
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Has no Try, so exceptions reach the caller's logged Catch. The chosen row must belong to
    ''' Tables(0) of its dataset.
    ''' </summary>
    Protected Function MainSearchScreen(ByVal SuDataControl1 As SuDataControl, ByVal clsSearch As Search) As NortaNix.SearchSelection
        Dim HelpNameSpace As String = ""
        If Not SuDataControl1.ParentForm Is Nothing Then HelpNameSpace = SuDataControl1.ParentForm.HelpNameSpace

        Dim SearchSelection As NortaNix.SearchSelection = clsSearch.SearchShow(HelpNameSpace)
        If SearchSelection = NortaNix.SearchSelection.Selected Or SearchSelection = NortaNix.SearchSelection.MaxRecords Then
            Dim drEditRow As DataRow = clsSearch.SearchDataRow
            Dim dsDataSet As DataSet = drEditRow.Table.DataSet
            ' Walks backwards so that rows removed outright do not shift the indexes still to be
            ' visited. For example, with 3 rows and index 1 picked, rows 2 and 0 are deleted.
            For intRowCount As Integer = dsDataSet.Tables(0).Rows.Count - 1 To 0 Step -1
                If dsDataSet.Tables(0).Rows(intRowCount) IsNot drEditRow Then
                    dsDataSet.Tables(0).Rows(intRowCount).Delete()
                End If
            Next
            ' AcceptChanges removes the deleted rows for good. That leaves one unchanged row, so a
            ' later save does not treat the pruned rows as deletions.
            dsDataSet.AcceptChanges()
            SuDataControl1.EditDataRow = drEditRow
            SuDataControl1.EditDataSet = dsDataSet
        End If
        Return SearchSelection
    End Function

    ''' <summary>
    ''' Everything is passed explicitly, with key field 0 and no control. SasForm1 must not be
    ''' Nothing, because its HelpNameSpace is read. CommandParameters must really be SqlParameter
    ''' objects, or the CType cast fails and the failure is logged.
    ''' </summary>
    Public Function MainSearchScreen(ByRef EditDataRow As DataRow, ByRef EditDataSet As DataSet, ByVal SelectProcedure As String, ByVal SearchProc As String, ByVal SearchCaption As String, _
                                ByVal SearchDataView As DataView, ByVal SearchAddIfEmpty As Boolean, ByVal SearchButtonEdit As Boolean, ByVal SearchButtonAdd As Boolean, ByVal SortString As String, _
                                ByVal CommandParameters() As System.Data.IDbDataParameter, ByVal columnFilters() As NortaNix.ColumnFilter, ByVal columnSorts() As NortaNix.ColumnSort, ByVal SasForm1 As ISasForms) As NortaNix.SearchSelection Implements IBusiness.MainSearchScreen
        Dim clsSearch As New Search
        Dim RowFilter As String = ""
        If Not SearchDataView Is Nothing Then RowFilter = SearchDataView.RowFilter
        Try
            Dim SearchSelection As NortaNix.SearchSelection = clsSearch.SearchShow(SearchProc, SearchCaption, SearchDataView, _
                SearchAddIfEmpty, SearchButtonEdit, SearchButtonAdd, 0, _
                SortString, CType(CommandParameters, SqlClient.SqlParameter()), columnFilters, columnSorts, Me, Nothing, SasForm1.HelpNameSpace, "", RowFilter)
            If SearchSelection = NortaNix.SearchSelection.Selected Or SearchSelection = NortaNix.SearchSelection.MaxRecords Then
                ' With no select procedure, only EditDataRow is set. Otherwise only EditDataSet is
                ' replaced, loaded with @Key taken from the first column.
                If SelectProcedure = "" Then
                    EditDataRow = clsSearch.SearchDataRow
                Else
                    Dim lngKey As Long = CLng(clsSearch.SearchDataRow(0))
                    EditDataSet = GetDataSet(SelectProcedure, "@Key", lngKey)
                End If
            End If
            Return SearchSelection
        Catch ex As Exception
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            clsSearch = Nothing
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Handles only SuDataControl instances. A missing form picks the control-only search, and any
    ''' other control type returns the enum's default.
    ''' </summary>
    Public Function MainSearchScreen1(SasBaseForm As ISasForms, SuDataControl As ISasControls) As NortaNix.SearchSelection Implements IBusiness.MainSearchScreen
        If TypeOf SuDataControl Is SuDataControl Then
            If SasBaseForm Is Nothing Then
                Return MainSearchScreen(CType(SuDataControl, SuDataControl))
            Else
                Return MainSearchScreen(SasBaseForm, CType(SuDataControl, SuDataControl))
            End If
        End If
        Return Nothing
    End Function

    Public Overridable Function MainSelectParameters(ByVal SasBaseForm As ISasForms, ByVal lngPrimaryKey As Long) As IDbDataParameter() Implements IBusiness.MainSelectParameters
        Dim SelectParameters(0) As SqlClient.SqlParameter
        SelectParameters(0) = New SqlClient.SqlParameter("@Key", lngPrimaryKey)

        Return SelectParameters
    End Function

    Public Overridable Function MainSelectParameters(ByVal SuDataControl As SuDataControl, ByVal lngPrimaryKey As Long) As SqlClient.SqlParameter()
        Dim SelectParameters(0) As SqlClient.SqlParameter
        SelectParameters(0) = New SqlClient.SqlParameter("@Key", lngPrimaryKey)

        Return SelectParameters
    End Function

    ''' <summary>
    ''' Only SuGrid controls are merged; anything else yields Nothing.
    ''' </summary>
    Public Overridable Function MergedDataView1(GridControl As ISasControls) As DataView Implements IBusiness.MergedDataView
        If TypeOf GridControl Is SuGrid Then Return MergedDataView(CType(GridControl, SuGrid))
        Return Nothing
    End Function

    ''' <summary>
    ''' Every table value falls into Case Else and is forwarded by its enum name to the string
    ''' overload. Without a merge dataset, or after an error, the main view is returned unchanged.
    ''' </summary>
    Public Overridable Function MergedDataView(ByVal TableName As SU.Tables, Optional ByRef MainDataView As DataView = Nothing, _
                    Optional ByVal MergeDataSet As DataSet = Nothing, _
                    Optional ByVal BatchKey As Long = 0, Optional ByVal Amount As Decimal = 0) As DataView Implements IBusiness.MergedDataView

        Try
            If MergeDataSet Is Nothing Then Return MainDataView
            Select Case TableName
                Case Else
                    Return MergedDataView(TableName.ToString, MainDataView, MergeDataSet, BatchKey, Amount)
            End Select
        Catch ex As Exception
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return MainDataView
    End Function

    ''' <summary>
    ''' Only INSchoolYear is merged; any other name returns the main view untouched. When a merge
    ''' runs, the table behind MainDataView is changed in place.
    ''' </summary>
    Public Overridable Function MergedDataView(ByVal TableName As String, Optional ByRef MainDataView As DataView = Nothing, _
                Optional ByVal MergeDataSet As DataSet = Nothing, _
                Optional ByVal BatchKey As Long = 0, Optional ByVal Amount As Decimal = 0) As DataView Implements IBusiness.MergedDataView
        Dim drMainDataRow As DataRow
        Try
            If MergeDataSet Is Nothing Then Return MainDataView
            Select Case TableName
                Case SU.Tables.INSchoolYear.ToString
                    ' A view sorted on DateSort lets Find locate main rows by that value.
                    ' Columns.Add with only a name creates the Months column as a string column if
                    ' it is missing.
                    Dim dvMainDateView As New DataView
                    dvMainDateView.Table = MainDataView.Table
                    If dvMainDateView.Table.Columns.IndexOf(SU.Fields.Months.ToString) < 0 Then dvMainDateView.Table.Columns.Add(SU.Fields.Months.ToString)
                    dvMainDateView.Sort = SU.Fields.DateSort.ToString
                    Dim intMonth As Integer = 0
                    Dim dvMergeDateView As New DataView(MergeDataSet.Tables(SU.Tables.INSchoolMonth.ToString))
                    ' Only visible months are used, sorted on DateSort so that months with the
                    ' same DateSort come one after another.
                    dvMergeDateView.RowFilter = "Visible = 1"
                    dvMergeDateView.Sort = SU.Fields.DateSort.ToString
                    ' intMonth remembers the last DateSort handled, so only the first month of
                    ' each group may add a row. For example, with merge DateSort values 3, 3, 5
                    ' and a main table holding only 3: the first 3 sets Months, the second 3
                    ' overwrites it, and 5 adds a row.
                    For Each drvMonth As DataRowView In dvMergeDateView
                        Dim intMainRowIndex As Integer = dvMainDateView.Find(IntegerValue(drvMonth.Row, SU.Fields.DateSort.ToString))
                        ' A repeated DateSort rewrites Months on the row already found. Rows
                        ' loaded earlier are accepted so this rewrite does not leave them marked
                        ' modified; newly added rows stay Added.
                        If intMonth = IntegerValue(drvMonth.Row, SU.Fields.DateSort.ToString) Then
                            drMainDataRow = dvMainDateView(intMainRowIndex).Row
                            ' MonthNumber must have at least two characters; a shorter value
                            ' throws and stops the merge at the logged Catch.
                            drMainDataRow.Item(SU.Fields.Months.ToString) = drvMonth.Item(SU.Fields.MonthNumber.ToString).ToString.Substring(0, 2)
                            If drMainDataRow.RowState <> DataRowState.Added Then drMainDataRow.AcceptChanges()
                        Else
                            intMonth = IntegerValue(drvMonth.Row, SU.Fields.DateSort.ToString)
                            ' A DateSort with no main row gets a new row with SchoolYearKey 0 and
                            ' the month's school year. The sorted view picks up that row for later
                            ' Find calls.
                            If intMainRowIndex < 0 Then
                                drMainDataRow = dvMainDateView.Table.NewRow
                                drMainDataRow.Item(SU.Fields.SchoolYearKey.ToString) = 0
                                drMainDataRow.Item(SU.Fields.DateSort.ToString) = intMonth
                                drMainDataRow.Item(SU.Fields.SchoolYear.ToString) = drvMonth.Item(SU.Fields.SchoolYear.ToString)
                                dvMainDateView.Table.Rows.Add(drMainDataRow)
                            Else
                                drMainDataRow = dvMainDateView(intMainRowIndex).Row
                            End If
                            drMainDataRow.Item(SU.Fields.Months.ToString) = StringValue(drvMonth.Row, SU.Fields.MonthNumber.ToString).Substring(0, 2)
                        End If
                    Next
                    ' Not reached when an exception interrupts the loop.
                    dvMergeDateView.Dispose()
            End Select
        Catch ex As Exception
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return MainDataView
    End Function

    Public Function OptionalField(objGrid As ISasControls, GridColumn As UltraGridColumn) As Boolean Implements IBusiness.OptionalField
        ' Non-grid controls are never optional; for a grid, the column's Key is checked.
        Return TypeOf objGrid Is SuGrid AndAlso OptionalField(CType(objGrid, SuGrid), GridColumn.Key)
    End Function

    Public Function RequiredField(objGrid As ISasControls, GridColumn As UltraGridColumn) As Boolean Implements IBusiness.RequiredField
        Return TypeOf objGrid Is SuGrid AndAlso RequiredField(CType(objGrid, SuGrid), GridColumn.Key)
    End Function

    Public Sub SetMultiBandGrid(objGrid As ISasControls, objDataControl As ISasControls) Implements IBusiness.SetMultiBandGrid
        ' Runs only when both the grid and the data control are of the expected types; otherwise
        ' nothing happens.
        If TypeOf objGrid Is SuGrid And TypeOf objDataControl Is SuDataControl Then SetMultiBandGrid(CType(objGrid, SuGrid), CType(objDataControl, SuDataControl))
    End Sub

    ''' <summary>
    ''' Runs text SQL on ConnectionString. Success returns a result of (0, ""), and a failure
    ''' becomes the result of SystemExceptionMessage instead of being thrown.
    ''' </summary>
    Public Function RunQuery(ByVal strSQL As String) As NortaNix.UpdateResults Implements IBusiness.RunQuery
        Dim ApplicationException As New NortaNix.UpdateResults(0, "")
        Try
            JalnoRen.Data.SqlHelper.ExecuteNonQuery(ConnectionString, CommandType.Text, strSQL)
            Return ApplicationException
        Catch ex As Exception
            Return SystemExceptionMessage(ex)
        End Try
    End Function

    ''' <summary>
    ''' Uses the asynchronous call and reports success once that call returns. The flag is passed on
    ''' to SystemExceptionMessage.
    ''' </summary>
    Public Function RunQuery(ByVal strSQL As String, bSuppressDebugMessage As Boolean) As NortaNix.UpdateResults
        Dim ApplicationException As New NortaNix.UpdateResults(0, "")
        Try
            JalnoRen.Data.SqlHelper.AsyncExecuteNonQuery(ConnectionString, CommandType.Text, strSQL)
            Return ApplicationException
        Catch ex As Exception
            Return SystemExceptionMessage(ex, bSuppressDebugMessage)
        End Try
    End Function

    ''' <summary>
    ''' Types are tested in order: SuDataControl, then SuGrid, then SUEntry. The first match wins,
    ''' and any other control is ignored.
    ''' </summary>
    Public Sub SaveAdditionalValues(ByVal objEntry As ISasControls, ByVal drExtraValues As DataRow) Implements IBusiness.SaveAdditionalValues
        Try
            If TypeOf objEntry Is SuDataControl Then
                SaveAdditionalValues(CType(objEntry, SuDataControl), drExtraValues)
            ElseIf TypeOf objEntry Is SuGrid Then
                SaveAdditionalValues(CType(objEntry, SuGrid), drExtraValues)
            ElseIf TypeOf objEntry Is SUEntry Then
                SaveAdditionalValues(CType(objEntry, SUEntry), drExtraValues)
            End If
        Catch ex As Exception
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Routing depends on the first table being named after its search or select procedure. Every
    ''' failure returns -100; an exception, including one from a save routine, is logged first.
    ''' </summary>
    Public Overridable Overloads Function SaveDataset(ByRef ds As DataSet) As NortaNix.UpdateResults Implements IBusiness.SaveDataset
        Try
            ' Table names match without regard to case because of Option Compare Text. A dataset
            ' with no tables fails at Tables(0) and ends in the Catch.
            If Not ds Is Nothing AndAlso Not ds.Tables Is Nothing Then
                Select Case ds.Tables(0).TableName
                    Case SU.Procedures.Search.suCommonTasksUsersSearch.ToString
                        Return suCommonTasksUsersSave(ds)
                    Case SU.Procedures.Select.rwReportParametersSelect.ToString
                        Return RwReportParametersSave(ds)
                    Case SU.Procedures.Search.suSystemFieldValuesSearch.ToString
                        Return suSystemFieldValuesSave(ds)
                    Case SU.Procedures.Select.suUsersSelect.ToString
                        Return suUsersSave(ds)
                End Select
            End If
        Catch ex As Exception
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return New NortaNix.UpdateResults(-100, "Need to call SaveDataset!")
    End Function

    ''' <summary>
    ''' The base version always fails; derived classes override it to save by procedure name.
    ''' </summary>
    Public Overridable Overloads Function SaveDataset(ByVal ProcedureName As String, ByRef ds As DataSet) As NortaNix.UpdateResults Implements IBusiness.SaveDataset
        Return New NortaNix.UpdateResults(-100, "Need to call SaveDataset!")
    End Function

    ''' <summary>
    ''' Both branches reach the same typed overload, passing the form through even when it is
    ''' Nothing. Only an SuDataControl is saved.
    ''' </summary>
    Friend Overridable Overloads Function SaveDataset(ByVal SasBaseForm As ISasForms, ByVal SuDataControl As ISasControls) As NortaNix.UpdateResults Implements IBusiness.SaveDataset
        If SasBaseForm Is Nothing And TypeOf SuDataControl Is SuDataControl Then Return SaveDataset(Nothing, CType(SuDataControl, SuDataControl))
        If TypeOf SuDataControl Is SuDataControl Then Return SaveDataset(SasBaseForm, CType(SuDataControl, SuDataControl))
        Return New NortaNix.UpdateResults(-100, "Unknown SaveDataset controls")
    End Function

    ''' <summary>
    ''' For a grid, the optional row is handed on unchanged; other controls fail with -100.
    ''' </summary>
    Public Overloads Function SaveDataset(objGrid As ISasControls, Optional dr As DataRow = Nothing) As NortaNix.UpdateResults Implements IBusiness.SaveDataset
        If TypeOf objGrid Is SuGrid Then Return SaveDataset(CType(objGrid, SuGrid), dr)
        Return New NortaNix.UpdateResults(-100, "Unknown SaveDataset controls")
    End Function

End Class
