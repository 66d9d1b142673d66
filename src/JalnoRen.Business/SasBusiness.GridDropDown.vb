' Links grid drop-downs and radio groups to lookup data, validates a few control types, chooses
' search and select procedure names and their parameters, and wraps stored-procedure calls for the
' IBusiness interface. For drop-downs, SetControlProperties lays out the columns from the name of
' the bound view's table. DropDownDataViewRefresh rebinds a cell's drop-down, using
' DropDownMemberField to map member names onto the columns of the new view. Option Compare Text
' makes the string comparisons with = and <> here, including the Select Case on names and the
' TextFieldName tests, case-insensitive.
Option Compare Text

Imports JalnoRen.Data
Imports JalnoRen.Interfaces
Imports EVDEREL
Imports JalnoRen.SasControls
Imports SasBaseClasses
Imports NortaNix
Imports Infragistics.Win.UltraWinGrid

Partial Public Class SasBusiness
    Implements IBusiness, IDisposable

    ''' <summary>
    ''' Returns False and marks the cell "Duplicate ID" only when SearchGrid finds a result for this
    ''' cell's column index, row index and integer value. If anything throws, the exception is
    ''' logged and the cell counts as valid (True).
    ''' </summary>
    Protected Function ValidateNonDuplicableField(ByVal suGrid1 As SasControls.SuGrid, ByVal suGridCell As UltraGridCell) As Boolean
        Try
            If suGrid1.SearchGrid(suGridCell.Column.Index, suGridCell.Row.Index, EVDEREL.EVDERELNumbers.IntegerValue(suGridCell.Value)) IsNot Nothing Then
                suGrid1.ValidationChange(suGridCell, "Duplicate ID", ValidationCodes.NotValid)
                Return False
            End If
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Chooses a column layout from the name of the bound view's table, so a drop-down with no
    ''' SearchDataView is left unchanged. Any exception is swallowed without logging.
    ''' </summary>
    Friend Overridable Sub SetControlProperties(ByRef suGridDropDown1 As SasControls.suGridDropDown)
        Try
            If suGridDropDown1.SearchDataView IsNot Nothing Then
                Select Case suGridDropDown1.SearchDataView.Table.TableName
                    Case SU.Procedures.Search.SystemSearchInactive.ToString
                        suGridDropDown1.ColumnFilterAdd(SU.Fields.Inactive.ToString, 0, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, True, False)
                    Case SU.Procedures.Search.SystemSearchSortByDescription.ToString
                        suGridDropDown1.SortGrid(New NortaNix.ColumnSort() {New NortaNix.ColumnSort(SU.Fields.Description.ToString, SortIndicator.Ascending)})
                    Case SU.Procedures.Search.SystemSearchBankToDDownSearch.ToString, SU.Procedures.Search.SystemSearchBankToDDownSearchCor.ToString, SU.Procedures.Search.SystemSearchBankToDDownSearchSpace.ToString
                        suGridDropDown1.ColumnHide(SU.Fields.BankToDDown.ToString, True)
                    Case SU.Procedures.Search.SystemSearchLookUp.ToString
                        ' Lookup drop-downs share one set of generic columns; DropDownKey decides
                        ' which of them are shown and what their headers say.
                        Select Case suGridDropDown1.DropDownKey
                            Case SU.Fields.CPACountryModified.ToString
                                suGridDropDown1.ColumnHide(SU.Fields.CPACode.ToString, True)
                                suGridDropDown1.ColumnHide(SU.Fields.HedgeCode.ToString, True)
                                suGridDropDown1.ColumnHide(SU.Fields.HedgeDescription.ToString, True)
                                suGridDropDown1.ColumnHeader(SU.Fields.HedgeDDown.ToString, "Country Code")
                                suGridDropDown1.ColumnHeader(SU.Fields.NextDescription.ToString, "Country Description")
                            Case SU.Fields.TransType.ToString
                                suGridDropDown1.ColumnHeader(SU.Fields.HedgeCode.ToString, "Transaction Code")
                                suGridDropDown1.ColumnHeader(SU.Fields.CPACode.ToString, "Account Type")
                                suGridDropDown1.ColumnHeader(SU.Fields.NextDescription.ToString, "Transaction Description")
                                suGridDropDown1.ColumnHide(SU.Fields.HedgeDDown.ToString, True)
                                suGridDropDown1.ColumnHide(SU.Fields.HedgeDescription.ToString, True)
                            Case SU.Fields.SECType.ToString
                                With suGridDropDown1
                                    .ColumnHide(SU.Fields.HedgeDescription.ToString, True)
                                    .ColumnHide(SU.Fields.HedgeCode.ToString, True)
                                    .ColumnHide(SU.Fields.CPACode.ToString, True)
                                    .ColumnHeader(SU.Fields.HedgeDDown.ToString, "Standard Entry Class Code")
                                    .ColumnHeader(SU.Fields.NextDescription.ToString, "Standard Entry Class Description")
                                End With
                            ' Any other lookup hides each of the five generic columns except the
                            ' one named by TextFieldName. That column's header comes from
                            ' DropDownKey with "LkUpKey" removed, so a key of "StatusLkUpKey"
                            ' passes "Status" to FriendlyName.
                            Case Else
                                With suGridDropDown1
                                    .ColumnHide(SU.Fields.HedgeDDown.ToString, Not SU.Fields.HedgeDDown.ToString = .TextFieldName.ToString)
                                    .ColumnHide(SU.Fields.HedgeDescription.ToString, Not SU.Fields.HedgeDescription.ToString = .TextFieldName.ToString)
                                    .ColumnHide(SU.Fields.HedgeCode.ToString, Not SU.Fields.HedgeCode.ToString = .TextFieldName.ToString)
                                    .ColumnHide(SU.Fields.CPACode.ToString, Not SU.Fields.CPACode.ToString = .TextFieldName.ToString)
                                    .ColumnHide(SU.Fields.NextDescription.ToString, Not SU.Fields.NextDescription.ToString = .TextFieldName.ToString)
                                    .ColumnHeader(.TextFieldName.ToString, EVDERELStrings.FriendlyName(.DropDownKey.Replace("LkUpKey", "")))
                                End With
                        End Select
                    Case SU.Procedures.Search.SystemSearchExternalControl.ToString
                        suGridDropDown1.ColumnHide(SU.Fields.Height.ToString, True)
                        suGridDropDown1.ColumnHide(SU.Fields.PictureImage.ToString, True)
                        suGridDropDown1.ColumnHide(SU.Fields.Width.ToString, True)
                End Select
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Acts only when the cell's resolved value list is a suGridDropDown. If the new view already
    ''' has both the display and value member columns, the view is simply swapped in. Otherwise both
    ''' names are remapped through DropDownMemberField, which needs at least one row. Returns True
    ''' after rebinding; every other path, including a logged exception, ends at Return Nothing,
    ''' which a Boolean function turns into False.
    ''' </summary>
    Protected Overridable Function DropDownDataViewRefresh(ByVal suGrid1 As SasControls.SuGrid, ByVal suGridCell As UltraGridCell, ByVal SearchDataView As System.Data.DataView _
                                                           , ByVal SearchColumnFilters() As NortaNix.ColumnFilter, ByVal SearchColumnSorts() As NortaNix.ColumnSort) As Boolean
        Try
            Dim suGridDropDown1 As suGridDropDown = Nothing
            If SearchDataView IsNot Nothing Then
                If suGridCell.ValueListResolved IsNot Nothing Then
                    If TypeOf suGridCell.ValueListResolved Is suGridDropDown Then
                        suGridDropDown1 = CType(suGridCell.ValueListResolved, suGridDropDown)
                        ' Or evaluates both lookups; the remapping branch runs when either member
                        ' column is absent from the new table.
                        If SearchDataView.Table.Columns.IndexOf(suGridDropDown1.DisplayMemberResolved) < 0 _
                            Or SearchDataView.Table.Columns.IndexOf(suGridDropDown1.ValueMemberResolved) < 0 Then
                            ' An empty table skips the remapping, because DropDownMemberField
                            ' reads Rows(0) to resolve an alias.
                            If SearchDataView.Table.Rows.Count > 0 Then
                                Dim DisplayMember As String = DropDownMemberField(suGridDropDown1.DisplayMemberResolved, SearchDataView, suGridDropDown1)
                                Dim ValueMember As String = DropDownMemberField(suGridDropDown1.ValueMemberResolved, SearchDataView, suGridDropDown1)
                                ' With no usable value column the drop-down keeps its current
                                ' binding, and the method returns False.
                                If ValueMember <> "" Then
                                    ' Unbinds the view first so the new member names are set while
                                    ' no view is attached, then reattaches it and reapplies
                                    ' formatting, filters and sorts.
                                    suGridDropDown1.SearchDataView = Nothing
                                    suGridDropDown1.DisplayMember = DisplayMember
                                    suGridDropDown1.ValueMember = ValueMember
                                    suGridDropDown1.SearchDataView = SearchDataView
                                    suGridDropDown1.ColumnFormat()
                                    suGridDropDown1.FilterGrid(SearchColumnFilters)
                                    suGridDropDown1.SortGrid(SearchColumnSorts)
                                    Return True
                                End If
                            End If
                        Else
                            suGridDropDown1.SearchDataView = SearchDataView
                            suGridDropDown1.ColumnFormat()
                            suGridDropDown1.FilterGrid(SearchColumnFilters)
                            suGridDropDown1.SortGrid(SearchColumnSorts)
                            Return True
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
        Return Nothing

    End Function
    ''' <summary>
    ''' Returns the name unchanged when the view has that column. Otherwise it parses the name as an
    ''' SU.Fields member and takes the first element of FieldAlias for the first table row. An alias
    ''' equal to FieldMissing, an unparsable name or any other failure gives "", which callers treat
    ''' as no match.
    ''' </summary>
    Protected Function DropDownMemberField(ByVal FieldMemberName As String, ByVal SearchDataView As DataView, ByVal dd As suGridDropDown) As String
        If SearchDataView.Table.Columns.IndexOf(FieldMemberName) >= 0 Then
            Return FieldMemberName
        Else
            Dim fn As SU.Fields = Nothing
            Dim FriendlyName As String = ""
            Try
                fn = System.Enum.Parse(GetType(SU.Fields), FieldMemberName)
                FriendlyName = FieldAlias(dd, fn, SearchDataView.Table.Rows(0))(0).ToString
                If FriendlyName = SU.Fields.FieldMissing.ToString Then
                    FriendlyName = ""
                End If
            Catch ex As Exception
            End Try
            Return FriendlyName
        End If
    End Function
    ''' <summary>
    ''' Radio buttons carry no rule: ValidCode is reset to None and the result is always True unless
    ''' the reset throws, which logs and returns False.
    ''' </summary>
    Friend Overridable Function ValidateControl(ByVal SuRadioButton1 As SasControls.SuRadioButton) As Boolean
        Try
            With SuRadioButton1
                .ValidCode = ValidationCodes.None
                Return True
            End With
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Function
    Friend Overridable Sub SetControlProperties(ByRef SuRadioGroup1 As SasControls.SuRadioGroup)
        Try
            Dim ds As DataSet = Nothing
            With SuRadioGroup1
                If .DataFieldName.ToString.EndsWith("LkUpKey") Then
                    ds = GetDataSet(SU.Procedures.Search.SystemSearchLookUp.ToString, "@Description", .DataFieldName.ToString.Substring(0, .DataFieldName.ToString.Length - 7))
                End If
                If ds IsNot Nothing Then
                    For Each dr As DataRow In ds.Tables(0).Rows
                        .RadioPrimaryKey(dr(SU.Fields.NextDescription.ToString).ToString) = dr(SU.Fields.LookupKey.ToString)
                    Next
                End If
            End With
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Fails only when the group is Required and nothing is selected (RadioFieldValue is DBNull).
    ''' Every other case clears the validation state and returns True; a logged exception returns
    ''' False.
    ''' </summary>
    Friend Overridable Function ValidateControl(ByVal SuRadioGroup1 As SasControls.SuRadioGroup) As Boolean
        Try
            With SuRadioGroup1
                If .Required Then
                    If .RadioFieldValue Is DBNull.Value Then
                        .ValidationChange("Please select a value.", "", ValidationCodes.SelectFromList)
                        Return False
                    End If

                End If
                .ValidationChange("", "", ValidationCodes.None)
                Return True
            End With
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Function

    ''' <summary>
    ''' Spread controls always pass validation here.
    ''' </summary>
    Friend Overridable Function ValidateControl(ByVal suSpread As SasControls.SuSpread) As Boolean
        Return True
    End Function


    ''' <summary>
    ''' Converts the form's search parameters and hands them back through the ByRef argument. The
    ''' combo procedure is used only for a partial search when the form has one set; a full search,
    ''' or an unset combo procedure, uses ProcedureSearch.
    ''' </summary>
    Protected Overridable Function MainSearchProcedure(ByVal SasBaseForm As ISasForms, ByRef Parameters() As SqlClient.SqlParameter, ByVal FullSearch As Boolean) As String
        Parameters = AsSqlParameters(SasBaseForm.SearchParameters)
        If FullSearch Or SasBaseForm.ProcedureComboSearch = Nothing Then
            Return SasBaseForm.ProcedureSearch.ToString
        Else
            Return SasBaseForm.ProcedureComboSearch.ToString
        End If

    End Function
    ''' <summary>
    ''' A form's parameters as a SqlParameter array holding the same parameter objects, whether the
    ''' form built them as SqlParameter() or as IDbDataParameter().
    ''' </summary>
    Protected Shared Function AsSqlParameters(ByVal Parameters() As IDbDataParameter) As SqlParameter()
        ' Array.ConvertAll builds a new array. An element that is not a SqlParameter throws
        ' InvalidCastException here instead of later at execution.
        If Parameters Is Nothing Then Return Nothing
        Return Array.ConvertAll(Parameters, Function(p) CType(p, SqlParameter))
    End Function
    Protected Overridable Function MainSearchParameters(ByVal Parameters() As System.Data.SqlClient.SqlParameter _
                                                        , ByVal lngBatchKey As Long, ByVal BatchKeyName As SU.Fields) As SqlClient.SqlParameter()
        If lngBatchKey > 0 And Parameters Is Nothing Then
            If BatchKeyName = Nothing Then
                Return New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@Key", lngBatchKey)}
            Else
                Return New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@" & BatchKeyName.ToString, lngBatchKey)}
            End If
        Else
            Return Parameters
        End If
    End Function

    ''' <summary>
    ''' This methods returns row filter for search dataview. This will be used for special cases when it is impossible
    ''' to filter datatable before search.
    ''' </summary>
    ''' <param name="SasBaseForm1"></param>
    ''' <param name="SuDataControl1"></param>
    ''' <param name="dv"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Function SearchDataViewFilter(ByVal SasBaseForm1 As ISasForms, ByVal SuDataControl1 As SuDataControl, ByVal dv As DataView) As String
        ' The base version only echoes the view's current RowFilter, or "" when there is no view
        ' or reading it throws. Overrides supply the special-case filters.
        Try
            If dv IsNot Nothing Then Return dv.RowFilter
        Catch ex As Exception
        End Try
        Return ""
    End Function
    ''' <summary>
    ''' An unset ProcedureSelect yields "", so callers can test for no select procedure without
    ''' handling Nothing.
    ''' </summary>
    Friend Function MainSelectProcedure(ByVal SuDataControl1 As SuDataControl) As String
        If SuDataControl1.ProcedureSelect = Nothing Then
            Return ""
        Else
            Return SuDataControl1.ProcedureSelect.ToString
        End If
    End Function
    ''' <summary>
    ''' Same rule as the control overload, applied to the form's own select procedure.
    ''' </summary>
    Friend Overridable Function MainSelectProcedure(ByVal SasBaseForm1 As ISasForms) As String
        If SasBaseForm1.ProcedureSelect = Nothing Then
            Return ""
        Else
            Return SasBaseForm1.ProcedureSelect.ToString
        End If
    End Function
    ''' <summary>
    ''' Appends one parameter, growing the array through ReDim Preserve; ByRef lets the caller see
    ''' the new array. With two existing parameters (upper bound 1) the count is 2, the array is
    ''' resized to indexes 0..2, and the new parameter goes into index 2. A Nothing array becomes a
    ''' one-element array.
    ''' </summary>
    Protected Sub ParameterAdd(ByRef Parameters() As SqlClient.SqlParameter, ByVal ParameterKey As String, ByVal ParameterValue As Object)
        Try
            Dim intParameterCount As Integer = 0
            If Parameters IsNot Nothing Then intParameterCount = Parameters.GetUpperBound(0) + 1

            ReDim Preserve Parameters(intParameterCount)
            Parameters(intParameterCount) = New System.Data.SqlClient.SqlParameter(ParameterKey, ParameterValue)
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub
    ''' <summary>
    ''' The form's own Sort string is used as-is.
    ''' </summary>
    Friend Overridable Function SortString(ByVal SasBaseForm As ISasForms) As String
        Return SasBaseForm.Sort
    End Function
    ''' <summary>
    ''' By procedure name the base class has no sort and returns "".
    ''' </summary>
    Friend Overridable Function SortString(ByVal ProcedureName As String) As String
        Return ""
    End Function
    ''' <summary>
    ''' Loads system data for one module and field name, scoped to the current SystemSettings login.
    ''' </summary>
    Friend Function SystemDataDataset(ByVal SystemFieldName As String, ByVal ModuleLkUpKey As SU.LookUpValues.Modules) As DataSet
        Dim SystemParams() As SqlClient.SqlParameter = New SqlClient.SqlParameter() _
                                                                {New SqlClient.SqlParameter("@" & SU.Fields.ModuleKey.ToString, ModuleLkUpKey) _
                                                                 , New SqlClient.SqlParameter("@" & SU.Fields.SystemFieldName.ToString, SystemFieldName) _
                                                                 , New SqlClient.SqlParameter("@" & SU.Fields.Login.ToString, SystemSettings.SystemLogin)}
        Return GetDataSet(SU.Procedures.Select.SystemSelectSystemData.ToString, SystemParams)

    End Function

    ''' <summary>
    ''' Appends a copy of every non-deleted row of TableToAdd to MainDataTable. Deleted rows are
    ''' skipped because their current values cannot be read. PrimaryKeyColumn is passed on to
    ''' CopyDataRow, and TableToAdd itself is left unchanged.
    ''' </summary>
    Public Overridable Sub AddRows(ByRef MainDataTable As DataTable, ByRef TableToAdd As DataTable, PrimaryKeyColumn As String) Implements IBusiness.AddRows
        Dim dr As DataRow
        Dim ndr As DataRow
        For Each dr In TableToAdd.Rows
            If dr.RowState <> DataRowState.Deleted Then
                ndr = MainDataTable.NewRow
                EVDEREL.EVDERELData.CopyDataRow(dr, ndr, PrimaryKeyColumn)
                MainDataTable.Rows.Add(ndr)
            End If
        Next
    End Sub
    ''' <summary>
    ''' The base class posts nothing and always returns code -100 with a fixed message; types that
    ''' support posting override it.
    ''' </summary>
    Public Overridable Function BatchPost(ByVal BatchKey As Long, ByVal BatchType As SU.LookUpValues.BatchTypes, ByVal DeleteZeros As Boolean _
                                          , ByVal RecurringMonth As Date) As NortaNix.UpdateResults Implements IBusiness.BatchPost
        Dim updateresults As NortaNix.UpdateResults = New NortaNix.UpdateResults(-100, "Batch post code is not completed.")
        Return updateresults
    End Function

    ''' <summary>
    ''' Cancel grid cell edit
    ''' </summary>
    ''' <param name="objGrid"></param>
    ''' <param name="GridCell"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Function CancelEdit(ByVal objGrid As ISasControls, ByRef GridCell As UltraGridCell) As Boolean Implements IBusiness.CancelEdit
        If TypeOf objGrid Is SuGrid Then
            Return CancelEdit(CType(objGrid, SuGrid), GridCell)
        End If
    End Function

    ''' <summary>
    ''' Code 0 means the user answered Yes; any other answer returns code -999.
    ''' </summary>
    Public Overridable Function DeleteQuestion(ByVal SasBaseForm As ISasForms _
                                               , ByVal controlObject As ISasControls, ByVal dr As DataRow) As NortaNix.UpdateResults Implements IBusiness.DeleteQuestion
        If MessageBox.Show(DeleteQuestionWording(SasBaseForm, controlObject, dr) _
                           , SystemSettings.ApplicationTitle _
                           , MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Return New NortaNix.UpdateResults(0, "")
        End If
        Return New NortaNix.UpdateResults(-999, "")
    End Function
    ''' <summary>
    ''' Grids ask about a row and other controls about a record; overrides can word it per form.
    ''' </summary>
    Protected Overridable Function DeleteQuestionWording(ByVal SasBaseForm As ISasForms, ByVal controlObject As ISasControls, ByVal dr As DataRow) As String
        If TypeOf controlObject Is SuGrid Then
            Return "Delete This Row?"
        Else
            Return "Do you want to delete this record?"
        End If
    End Function

    ' The interface takes the parameters as an array; the calls here pass them one by one.
    Private Function IBusiness_ExecuteScalar(ByVal ProcedureName As String, ByVal ParamArray commandParameters As IDbDataParameter()) As Object Implements IBusiness.ExecuteScalar
        ' An array passed to a ParamArray parameter binds directly, so the interface's array
        ' reaches the public overload without being wrapped again.
        Return ExecuteScalar(ProcedureName, commandParameters)
    End Function

    ''' <summary>
    ''' Routes the interface call to the public connection-string overload, so failures come back as
    ''' an UpdateResults and are not thrown.
    ''' </summary>
    Private Function IBusiness_ExecuteStoredProcedure(ByVal ProcedureName As String, ByVal ParamArray commandParameters As IDbDataParameter()) As NortaNix.UpdateResults Implements IBusiness.ExecuteStoredProcedure
        Return ExecuteStoredProcedure(ProcedureName, commandParameters)
    End Function

    ''' <summary>
    ''' Unlike ExecuteStoredProcedure, failures are rethrown to the caller with their original
    ''' stack, not turned into a result.
    ''' </summary>
    Public Function ExecuteScalar(ByVal ProcedureName As String, ByVal ParamArray commandParameters As IDbDataParameter()) As Object
        Try
            Return SqlHelper.ExecuteScalar(ConnectionString, CommandType.StoredProcedure, ProcedureName, commandParameters)
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Runs inside the caller's transaction; exceptions propagate, and committing or rolling back
    ''' is left to the caller.
    ''' </summary>
    Public Function ExecuteScalar(ByVal ProcedureName As String, ByVal commandParameters As IDbDataParameter(), ByVal trans As SqlClient.SqlTransaction) As Object
        Try
            Return SqlHelper.ExecuteScalar(trans, CommandType.StoredProcedure, ProcedureName, commandParameters)
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' This function is to execute a stored procedure.
    ''' </summary>
    ''' <param name="ProcedureName">Procedure to be executed.</param>
    Public Function ExecuteStoredProcedure(ByVal ProcedureName As String, ByVal ParamArray commandParameters As IDbDataParameter()) As NortaNix.UpdateResults
        Dim updateresults As New NortaNix.UpdateResults(0, "")
        Try
            SqlHelper.ExecuteNonQuery(ConnectionString, CommandType.StoredProcedure, ProcedureName, commandParameters)
        Catch ex As Exception
            updateresults = SystemExceptionMessage(ex)
        End Try
        Return updateresults
    End Function
    ''' <summary>
    ''' Same result rules as the connection-string overload, but the command runs on the caller's
    ''' transaction, which this method neither commits nor rolls back.
    ''' </summary>
    Public Function ExecuteStoredProcedure(ByVal ProcedureName As String, ByVal commandParameters As IDbDataParameter(), ByVal trans As SqlClient.SqlTransaction) As NortaNix.UpdateResults
        Dim updateresults As New NortaNix.UpdateResults(0, "")
        Try
            SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, ProcedureName, commandParameters)
        Catch ex As Exception
            updateresults = SystemExceptionMessage(ex)
        End Try
        Return updateresults
    End Function

    ''' <summary>
    ''' Only an exception raised by the AsyncExecuteNonQuery call itself becomes a
    ''' SystemExceptionMessage result; otherwise the result is code 0 with an empty message.
    ''' </summary>
    Public Function AsyncExecuteStoredProcedure(ByVal ProcedureName As String, ByVal ParamArray commandParameters As IDbDataParameter()) As NortaNix.UpdateResults Implements IBusiness.AsyncExecuteStoredProcedure
        Dim updateresults As New NortaNix.UpdateResults(0, "")

        Try
            Dim err = SqlHelper.AsyncExecuteNonQuery(ConnectionString, CommandType.StoredProcedure, ProcedureName, commandParameters)
        Catch ex As Exception
            updateresults = SystemExceptionMessage(ex)
        End Try
        Return updateresults
    End Function

    ''' <summary>
    ''' Only SuGrid controls get extra data through the grid overload keyed by a numeric primary
    ''' key; other controls get Nothing.
    ''' </summary>
    Public Function ExtraDataSet(controlObject As ISasControls, PrimaryKey As Long) As DataSet Implements IBusiness.ExtraDataSet
        If TypeOf controlObject Is SuGrid Then
            Return ExtraDataSet(CType(controlObject, SuGrid), PrimaryKey)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' String-key version of the same dispatch: grids go to their own overload, and other controls
    ''' get Nothing.
    ''' </summary>
    Public Function ExtraDataSet(controlObject As ISasControls, ID As String) As DataSet Implements IBusiness.ExtraDataSet
        If TypeOf controlObject Is SuGrid Then
            Return ExtraDataSet(CType(controlObject, SuGrid), ID)
        Else
            Return Nothing
        End If
    End Function
End Class
