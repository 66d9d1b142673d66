' Option Compare Text makes string comparisons with =, <>, > and Select Case ignore case, which
' the form-name and "_none" checks below rely on; String.EndsWith calls are not covered by it and
' stay case-sensitive. Together with its other partial files, the class resolves a
' stored-procedure name and parameter array for an entry control from its data field and form,
' then runs that search to fetch one row, build a sorted DataView, or drive the interactive search
' dialog. The dialog path runs SearchScreen, then the three-argument SearchProcedure, which calls
' the two-argument one, and then the full SearchScreen overload that wraps Search.SearchShow.
' Parameters travel as a ByRef array that each step may replace. Exceptions are logged through
' LogSystemException and become Nothing, "" or the return type's default.
Option Compare Text
Option Explicit On
Option Strict Off

#Region "Imports Statements"

Imports NortaNix
Imports EVDEREL
Imports JalnoRen.SasControls
Imports JalnoRen.Data

#End Region

#Region "SasBusiness Class - Partial"

Partial Public Class SasBusiness
    Implements Interfaces.IBusiness, IDisposable

#Region "Methods"

    ''' <summary>
    ''' Gets the procedure and parameters from LookupProcedure rather than SearchProcedure, then
    ''' returns the first row of the first result table. It returns Nothing for an empty procedure
    ''' name, a Nothing DataSet or zero rows.
    ''' </summary>
    Friend Overridable Function SearchDataRow(ByVal suEntry1 As SasControls.SuControlParent) As DataRow
        Try
            Dim Parameters() As System.Data.SqlClient.SqlParameter = Nothing
            Dim strSearchProc As String = LookupProcedure(suEntry1, Parameters)
            If strSearchProc <> "" Then
                Dim dsRecord As DataSet = GetDataSet(strSearchProc, Parameters)
                ' A DataSet with no tables raises on Tables(0); the catch below logs it and the
                ' caller still gets Nothing.
                If dsRecord IsNot Nothing AndAlso dsRecord.Tables(0).Rows.Count > 0 Then
                    Return dsRecord.Tables(0).Rows(0)
                Else
                    Return Nothing
                End If
            Else
                Return Nothing
            End If
        Catch ex As System.Exception
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the view's current RowFilter so the dialog can reopen with the same filter; a
    ''' Nothing view or any error yields "". The ByRef view is read only, never reassigned.
    ''' </summary>
    Protected Overridable Function SearchDataViewFilter(ByVal suEntry1 As SasControls.SuControlParent, ByRef SearchDataView As DataView) As String
        Try
            If Not SearchDataView Is Nothing Then
                Return SearchDataView.RowFilter()
            End If
        Catch ex As System.Exception
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Non-interactive counterpart of SearchScreen: it resolves the procedure with the caller's
    ''' FullSearch choice, loads the view through GetDataView and applies SortKey only when it names
    ''' an existing column.
    ''' </summary>
    Protected Overridable Function SearchDataView(ByRef suEntry1 As SuControlParent, ByVal SortKey As String, ByVal FullSearch As Boolean) As DataView
        Try
            Dim Parameters() As System.Data.IDbDataParameter = Nothing
            Dim strSearchProc As String = Me.SearchProcedure(suEntry1, Parameters, FullSearch)
            Dim dvSearchDataView As DataView = Me.GetDataView(strSearchProc, Parameters)
            ' Columns.IndexOf returns -1 for an unknown name, so only a bare column name sorts:
            ' SortKey "Name" with a Name column sets Sort, but "Name DESC" matches no column and
            ' the view stays unsorted.
            If Not dvSearchDataView Is Nothing AndAlso SortKey > "" AndAlso dvSearchDataView.Table.Columns.IndexOf(SortKey) >= 0 Then
                dvSearchDataView.Sort = SortKey
            End If
            Return dvSearchDataView
        Catch ex As System.Exception
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Picks the procedure name from the control's enum properties: ProcedureSearch by default, or
    ''' ProcedureComboSearch when a quick (non-full) search is asked for and that property is
    ''' nonzero. For example, FullSearch False with ProcedureComboSearch set returns the combo
    ''' procedure's member name.
    ''' </summary>
    Protected Function SearchProcedure(ByRef suEntry1 As SuControlParent, ByVal FullSearch As Boolean) As String
        Dim strProcedure As String = suEntry1.ProcedureSearch.ToString()
        If Not FullSearch And suEntry1.ProcedureComboSearch <> 0 Then
            strProcedure = suEntry1.ProcedureComboSearch.ToString()
        End If
        ' "_none" is the marker for no procedure and becomes "", which callers treat as nothing to
        ' search. Matching is case-insensitive under Option Compare Text.
        If strProcedure = "_none" Then strProcedure = ""
        Return strProcedure
    End Function

    ''' <summary>
    ''' Builds the parameter array that goes with the chosen procedure, keyed by the control's
    ''' DataFieldName and sometimes by its form. Fields with no matching branch, and branches whose
    ''' conditions fail, leave Parameters as the caller passed it, which is Nothing for every caller
    ''' in this class. Some branches return early so later code cannot overwrite their parameters;
    ''' any exception returns "" and discards the procedure name.
    ''' </summary>
    Protected Overridable Function SearchProcedure(ByVal suEntry1 As SasControls.SuControlParent, ByRef Parameters() As System.Data.IDbDataParameter, ByVal FullSearch As Boolean) As String
        Dim strProcedure As String = ""
        Try
            strProcedure = SearchProcedure(suEntry1, FullSearch)
            Select Case suEntry1.DataFieldName
                ' These fields take their parameters wholesale from the owning form's
                ' SearchParameters.
                Case SU.Fields.CollectionSequence, SU.Fields.CollectionSequenceIsDefault
                    Parameters = suEntry1.SasForm.SearchParameters()
                Case SU.Fields.BatchToDate
                    Dim d1 As Date? = Nothing
                    ' Without a form or a batch row no parameter is built, so the procedure runs
                    ' unfiltered by batch date.
                    If Not suEntry1.SasForm Is Nothing AndAlso Not suEntry1.SasForm.BatchDataRow Is Nothing Then
                        d1 = EVDERELDates.NullableDateValue(suEntry1.SasForm.BatchDataRow, SU.Fields.BatchDate.ToString(), True)
                        Parameters = New System.Data.SqlClient.SqlParameter() _
                        {
                            New System.Data.SqlClient.SqlParameter("@" & SU.Fields.BatchDate.ToString(), d1)
                        }
                    End If
                Case SU.Fields.BankRecon
                    Parameters = New System.Data.SqlClient.SqlParameter() _
                    {
                        New System.Data.SqlClient.SqlParameter("@IncludeCity", 1),
                        New System.Data.SqlClient.SqlParameter("@IncludeState", 0)
                    }
                Case SU.Fields.CrossReferences
                    Parameters = New System.Data.SqlClient.SqlParameter() _
                    {
                        New System.Data.SqlClient.SqlParameter("@Description", SU.LookUpValues.LookUpListDescriptions.Data_Type.ToString())
                    }
                Case SU.Fields.CustomFieldSequence
                    ' On the AttributeCode form the procedure itself is swapped for the "_None"
                    ' variant and no parameters are set. Every other form passes the control's Tag
                    ' as a string @ID.
                    Select Case suEntry1.SasForm.Name()
                        Case SU.Forms.AttributeCode.ToString() ' No procedures to include checkbox checked.
                            strProcedure = SU.Procedures.Search.AttributeCodeSearch_None.ToString()
                        Case Else
                            Parameters = New System.Data.SqlClient.SqlParameter() _
                            {
                                New System.Data.SqlClient.SqlParameter("@ID", EVDERELStrings.ToString(suEntry1.Tag))
                            }
                    End Select
                Case SU.Fields.CustomFieldSequenceCFTextMaximumCharacters, SU.Fields.CustomFieldSequenceFieldLabel, SU.Fields.CustomFieldSequenceLabelOverride
                    Parameters = New System.Data.SqlClient.SqlParameter() _
                    {
                        New System.Data.SqlClient.SqlParameter("@ID", SU.LookUpValues.CustomFields.CustomFieldLookup.ToString()),
                        New System.Data.SqlClient.SqlParameter("@CustomFieldSequenceMinimum", (-999))
                    }
                Case SU.Fields.CustomFields
                    Parameters = New System.Data.SqlClient.SqlParameter() _
                    {
                        New System.Data.SqlClient.SqlParameter("@Key", EVDERELNumbers.IntegerValue(suEntry1.Tag))
                    }
                Case SU.Fields.CustomFieldSequenceValidationProcedures
                    Parameters = New System.Data.SqlClient.SqlParameter() _
                    {
                        New System.Data.SqlClient.SqlParameter("@Key", suEntry1.ValidationInformation)
                    }
                Case SU.Fields.CustomWindowDropDownTitleColumn
                    ' The three listed forms have empty branches, so they search without the
                    ' active-only parameter; all other forms pass active = 1.
                    ' TransactionDesignLookupKey below follows the same rule.
                    Select Case suEntry1.SasForm.Name
                        Case SU.Forms.JobType.ToString()
                        Case SU.Forms.CustomWindows.ToString()
                        Case SU.Forms.CustomWindowsFields.ToString()
                        Case Else
                            Parameters = New System.Data.SqlClient.SqlParameter() _
                            {
                                New System.Data.SqlClient.SqlParameter("@" & SU.Fields.CustomWindowDropDownTitleActive.ToString(), 1)
                            }
                    End Select
                Case SU.Fields.PoppedValidationProcedures
                    ' Without a data control there is no parent key to filter on, so "" is
                    ' returned. SearchScreen then disables maintenance and passes the empty name
                    ' to the dialog.
                    If suEntry1.SuDataControl IsNot Nothing Then
                        Parameters = New System.Data.SqlClient.SqlParameter() _
                        {
                            New System.Data.SqlClient.SqlParameter("@" & SU.Fields.DataFieldParentKey.ToString(), suEntry1.SuDataControl.PrimaryKey)
                        }
                    Else
                        Return ""
                    End If
                Case SU.Fields.PoppedChildSearchControl, SU.Fields.GLDivision
                    ' With no validation information the procedure runs without a @Market
                    ' parameter. When the information is another entry control, that control's
                    ' text is converted to an integer; otherwise the stored value is passed as is.
                    If suEntry1.ValidationInformation Is Nothing Then Return strProcedure
                    If TypeOf suEntry1.ValidationInformation Is SasControls.SuControlParent Then
                        Dim suSearch As SasControls.SuControlParent = DirectCast(suEntry1.ValidationInformation, SasControls.SuControlParent)
                        Parameters = New System.Data.SqlClient.SqlParameter() _
                                                {
                                                  New System.Data.SqlClient.SqlParameter("@" & SU.Fields.Market.ToString(), EVDERELNumbers.IntegerValue(suSearch.TextBoxValue))
                                                }
                    Else
                        Parameters = New System.Data.SqlClient.SqlParameter() _
                                                {
                                                  New System.Data.SqlClient.SqlParameter("@" & SU.Fields.Market.ToString(), suEntry1.ValidationInformation)
                                                }
                    End If
                Case SU.Fields.CollectionSequenceTab
                    ' Only these three forms get @CollectionSequenceIsTab, explicitly set to
                    ' DBNull; on other forms the procedure runs with no parameters.
                    Select Case suEntry1.SasForm.Name
                        Case SU.Forms.Utilities.ToString(), SU.Forms.AttachmentsUserOrDept.ToString(), SU.Forms.AttachmentsPurchaseOrder.ToString()
                            Parameters = New System.Data.SqlClient.SqlParameter() _
                            {
                                New System.Data.SqlClient.SqlParameter("@" & SU.Fields.CollectionSequenceIsTab.ToString(), System.DBNull.Value)
                            }
                    End Select
                Case SU.Fields.Market
                    If suEntry1.SasForm.Name = SU.Forms.StaffAddress.ToString() Then
                        Parameters = New System.Data.SqlClient.SqlParameter() _
                        {
                            New System.Data.SqlClient.SqlParameter("@" & SU.Fields.MarketStateSearch.ToString(), False)
                        }
                    End If
                ' SuDataControl is not checked here; when it is Nothing the resulting exception
                ' ends in the catch and the method returns "".
                Case SU.Fields.BatchDesignName
                    Parameters = New System.Data.SqlClient.SqlParameter() _
                    {
                        New System.Data.SqlClient.SqlParameter("@" & SU.Fields.BatchDesignBatchType.ToString(), suEntry1.SuDataControl.BatchKey)
                    }
                Case SU.Fields.TransactionDesignLookupKey
                    Select Case suEntry1.SasForm.Name()
                        Case SU.Forms.JobType.ToString()
                        Case SU.Forms.CustomWindows.ToString()
                        Case SU.Forms.CustomWindowsFields.ToString()
                        Case Else
                            Parameters = New System.Data.SqlClient.SqlParameter() _
                            {
                                New System.Data.SqlClient.SqlParameter("@" & SU.Fields.CustomWindowDropDownTitleActive.ToString(), 1)
                            }
                    End Select
                Case SU.Fields.BinDescription
                    Parameters = New System.Data.SqlClient.SqlParameter() _
                    {
                        New System.Data.SqlClient.SqlParameter("@Key", suEntry1.ValidationInformation)
                    }
                Case SU.Fields.ValidationKey
                    ' This branch looks at ParentForm, not SasForm. WorkflowForm gets no
                    ' parameters, BatchForm gets fixed window name and type values, and other
                    ' forms filter by validation key and current user.
                    Select Case suEntry1.ParentForm.Name
                        Case SU.Forms.WorkflowForm.ToString()
                        Case SU.Forms.BatchForm.ToString()
                             Parameters = New System.Data.SqlClient.SqlParameter() _
                            {
                                New System.Data.SqlClient.SqlParameter("@" & SU.Fields.WindowName.ToString(), SU.Forms.PurchaseOrder),
                                New System.Data.SqlClient.SqlParameter("@" & SU.Fields.WindowType.ToString(), SU.RwParameterTypes.ProcedureLookup)
                            }
                        Case Else
                            If Not suEntry1.ValidationInformation Is Nothing Then
                                Parameters = New System.Data.SqlClient.SqlParameter() _
                               {
                                   New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ValidationKey.ToString(), suEntry1.ValidationInformation),
                                   New System.Data.SqlClient.SqlParameter("@" & SU.Fields.UserKey.ToString(), SystemSettings.CurrentUserKey)
                                   }
                                ' Index 1 is the @UserKey entry built just above, so supervisors
                                ' search across all users; reordering the array would blank the
                                ' wrong parameter.
                                If SystemSettings.Supervisor Then
                                    Parameters(1).Value() = System.DBNull.Value
                                End If
                            End If
                    End Select
                Case SU.Fields.CodeFromTitle, SU.Fields.Code

                    ' Combo-search procedures skip the form-specific block. On the four listed
                    ' forms the screen code "PO" is always sent and the vendor group only when
                    ' positive. For example, VendorGroupKey 0 on APHold yields just @ScreenCode.
                    If Not strProcedure.EndsWith("ComboSearch") Then
                        Select Case suEntry1.ParentForm.Name
                            Case SU.Forms.APHold.ToString(), SU.Forms.AttachmentsAddNew.ToString(), SU.Forms.CustomWindows.ToString(), SU.Forms.CustomWindowsFields.ToString()
                                If SystemSettings.VendorGroupKey > 0 Then
                                    Parameters = New System.Data.SqlClient.SqlParameter() _
                                    {
                                        New System.Data.SqlClient.SqlParameter("@" & SU.Fields.VendorGroup.ToString(), SystemSettings.VendorGroupKey),
                                        New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ScreenCode.ToString(), "PO")
                                    }
                                Else
                                    Parameters = New System.Data.SqlClient.SqlParameter() _
                                    {
                                         New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ScreenCode.ToString(), "PO")
                                    }
                                End If
                                ' Returning here keeps the generic vendor-group assignment below
                                ' from replacing the two-parameter array.
                                Return strProcedure
                        End Select
                    End If
                    ' Reached for combo procedures and for other parent forms: a positive vendor
                    ' group key becomes the only parameter, otherwise Parameters stays unchanged.
                    If SystemSettings.VendorGroupKey > 0 Then
                        Parameters = New System.Data.SqlClient.SqlParameter() _
                        {
                            New System.Data.SqlClient.SqlParameter("@" & SU.Fields.VendorGroup.ToString(), SystemSettings.VendorGroupKey)
                        }
                    End If

                Case SU.Fields.eBriefOrderNumber, SU.Fields.eBriefOrderLine, SU.Fields.eBriefLineNumberIdentifier
                    ' When validation information is present these fields search without
                    ' parameters; otherwise the search is limited by @USOnly = True.
                    If suEntry1.ValidationInformation IsNot Nothing Then Return strProcedure
                    Parameters = New System.Data.SqlClient.SqlParameter() _
                    {
                        New System.Data.SqlClient.SqlParameter("@USOnly", True)
                    }
                Case SU.Fields.eBriefProcedure, SU.Fields.eBriefColumns, SU.Fields.eBriefSortColumns, SU.Fields.POLinePriceColumns, SU.Fields.UCCBasic, SU.Fields.UCCSSCC1Description
                    ' The second parameter's name is the first one's with "2" appended; the
                    ' procedure gets the control's Tag and the Data_Browse wizard type.
                    Parameters = New System.Data.SqlClient.SqlParameter() _
                    {
                        New System.Data.SqlClient.SqlParameter("@" & SU.Fields.CurrentScreen.ToString(), suEntry1.Tag),
                        New System.Data.SqlClient.SqlParameter("@" & SU.Fields.CurrentScreen.ToString() & "2", SU.LookUpValues.WizardTypes.Data_Browse.ToString())
                    }
                Case SU.Fields.WebMethodParameter, SU.Fields.WebMethodResultColumns
                    Parameters = New System.Data.SqlClient.SqlParameter() _
                    {
                        New System.Data.SqlClient.SqlParameter("@" & SU.Fields.CurrentScreen.ToString(), SU.LookUpValues.WizardTypes.Web_Service_Parameter.ToString()),
                        New System.Data.SqlClient.SqlParameter("@" & SU.Fields.CurrentScreen.ToString() & "2", SU.LookUpValues.WizardTypes.Web_Service_Result.ToString())
                    }
                Case Else
                    ' Lookup-key fields using the generic Lookup_Combo_Search pass their
                    ' validation information as @Description. This is the same "LkUpKey" suffix
                    ' that turns off maintenance buttons in SearchScreen.
                    If suEntry1.DataFieldName.ToString().EndsWith("LkUpKey") AndAlso suEntry1.ProcedureSearch = SU.Procedures.Search.Lookup_Combo_Search Then
                        Parameters = New System.Data.SqlClient.SqlParameter() _
                        {
                            New System.Data.SqlClient.SqlParameter("@Description", suEntry1.ValidationInformation)
                        }
                    End If
            End Select
        Catch ex As System.Exception
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            Return ""
        End Try
        Return strProcedure
    End Function

    ''' <summary>
    ''' Opens the search dialog with maintenance buttons allowed, except for lookup-key fields.
    ''' </summary>
    Friend Overridable Function SearchScreen(ByVal suEntry1 As SasControls.SuControlParent, ByRef SearchDataView As DataView, ByRef ReturnedDataRow As DataRow) As NortaNix.SearchSelection
        Dim AllowMaintenance As Boolean = True
        ' EndsWith is case-sensitive here, so a field name ending "lkupkey" in another casing
        ' keeps maintenance enabled.
        If suEntry1.DataFieldName.ToString.EndsWith("LkUpKey") Then AllowMaintenance = False
        Return SearchScreen(suEntry1, SearchDataView, ReturnedDataRow, AllowMaintenance)
    End Function

    ''' <summary>
    ''' Always resolves with FullSearch True, so the combo-search procedure is never used for the
    ''' dialog. An empty procedure name disables the add and edit buttons. On an exception the
    ''' function returns the default SearchSelection value.
    ''' </summary>
    Friend Overridable Function SearchScreen(ByVal suEntry1 As SasControls.SuControlParent, ByRef SearchDataView As DataView, ByRef ReturnedDataRow As DataRow, ByVal AllowMaintenance As Boolean) As NortaNix.SearchSelection
        Try
            Dim Parameters() As System.Data.IDbDataParameter = Nothing
            Dim strSearchProc As String = Me.SearchProcedure(suEntry1, Parameters, True)
            If strSearchProc = "" Then AllowMaintenance = False
            ' When fresh parameters exist for a real procedure, the caller's cached view is
            ' dropped so the dialog requeries with the current parameters instead of showing stale
            ' rows.
            If Not Parameters Is Nothing And strSearchProc <> "" Then
                SearchDataView = Nothing
            End If
            ' Column filters and sorts are gathered here and passed through unchanged to the full
            ' overload, which hands them to the dialog.
            Dim columnFilters() As NortaNix.ColumnFilter = SearchColumnFilters(suEntry1, False)
            Dim columnSorts() As NortaNix.ColumnSort = SearchColumnSorts(suEntry1)
            Return SearchScreen(suEntry1, SearchDataView, ReturnedDataRow, AllowMaintenance, strSearchProc, _
                Parameters, columnFilters, columnSorts)
        Catch ex As System.Exception
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Function

    ''' <summary>
    ''' Shows the dialog and copies its results back through the ByRef arguments. A new Search
    ''' instance is created per call and released in Finally.
    ''' </summary>
    Friend Overridable Function SearchScreen(ByVal suEntry1 As SasControls.SuControlParent, ByRef SearchDataView As DataView, ByRef ReturnedDataRow As DataRow, _
                ByVal AllowMaintenance As Boolean, ByVal strSearchProc As String, ByVal Parameters() As System.Data.IDbDataParameter, _
                ByVal columnFilters() As NortaNix.ColumnFilter, ByVal columnSorts() As NortaNix.ColumnSort) As NortaNix.SearchSelection
        Dim _Search As New Search
        Try
            Dim ReturnSearchSelection As NortaNix.SearchSelection
            Dim strSearchValue As String = ""
            Dim strHelpNameSpace As String = ""
            If Not suEntry1.SasForm Is Nothing Then
                strHelpNameSpace = suEntry1.SasForm.HelpNameSpace
            End If
            ' The current row filter of the passed view is handed to the dialog, so a reopened
            ' search starts with the same filter.
            Dim strDataView As String = SearchDataViewFilter(suEntry1, SearchDataView)
            If AllowMaintenance Then
                ReturnSearchSelection = _Search.SearchShow(strSearchProc, suEntry1.GetSearchTitle(), _
                    SearchDataView, suEntry1.SearchAddIfEmpty, suEntry1.SearchEditButton, suEntry1.SearchAddButton, _
                    suEntry1.DataFieldName, "", Parameters, columnFilters, columnSorts, _
                    Me, suEntry1, strHelpNameSpace, "", strDataView)
            Else
                ' Without maintenance, the add-if-empty, edit and add flags are forced False
                ' regardless of the control's own settings.
                ReturnSearchSelection = _Search.SearchShow(strSearchProc, suEntry1.GetSearchTitle(), _
                    SearchDataView, False, False, False, _
                    suEntry1.DataFieldName, strSearchValue, Parameters, columnFilters, columnSorts, _
                    Me, suEntry1, strHelpNameSpace, "", strDataView)
            End If
            If _Search.SavedSelections Then 'Always returned. The OK Selection may have saved a Column Filter Search.
                suEntry1.SaveSearchSettings(_Search.SearchColumnFilters, _Search.SearchColumnSorts)
            End If
            ' The caller's view is replaced only when the dialog produced one, so a cancelled
            ' search keeps the previous view.
            If Not _Search.SearchDataView Is Nothing Then
                SearchDataView = _Search.SearchDataView
            End If
            ' ReturnedDataRow is always overwritten with whatever row the dialog holds, even when
            ' the caller passed one in.
            ReturnedDataRow = _Search.SearchDataRow
            Return ReturnSearchSelection
        Catch ex As System.Exception
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            _Search = Nothing
        End Try
    End Function 'SearchScreen

    ''' <summary>
    ''' Applies font and colour settings from a settings row to the control, handled only for the
    ''' TextBoxFont and DataFieldForeColor fields; other fields are left alone. A missing column in
    ''' dr raises on lookup and is logged by the catch.
    ''' </summary>
    Friend Overridable Sub SetControlProperties(ByRef suEntry1 As SasControls.SuControlParent, ByVal dr As DataRow)
        Dim fntText As System.Drawing.Font

        Try
            With suEntry1
                Select Case .DataFieldName
                    Case SU.Fields.TextBoxFont
                        ' A DBNull font column means no font was chosen, and the control keeps its
                        ' current appearance.
                        If dr(SU.Fields.TextBoxFont.ToString) IsNot DBNull.Value Then
                            fntText = EVDERELMisc.FontCreate(EVDERELMisc.BooleanValue(dr, SU.Fields.TextBoxItalics.ToString), EVDERELMisc.BooleanValue(dr, SU.Fields.TextBoxBold.ToString), _
                            EVDERELMisc.BooleanValue(dr, SU.Fields.TextBoxUnderline.ToString), EVDERELMisc.BooleanValue(dr, SU.Fields.TextBoxStrikeout.ToString), _
                            EVDERELStrings.StringValue(dr, SU.Fields.TextBoxFont.ToString), _
                            EVDERELNumbers.SingleValue(dr, SU.Fields.TextBoxSize.ToString))
                            ' Color.FromArgb takes a packed 32-bit ARGB integer with alpha in the
                            ' top byte: -16777216 (0xFF000000) is opaque black, while 0 is fully
                            ' transparent black.
                            .TextBoxFontSet(fntText, System.Drawing.Color.FromArgb(EVDERELNumbers.IntegerValue(dr, SU.Fields.TextBoxColor.ToString)))
                        End If
                    Case SU.Fields.DataFieldForeColor
                        If dr(SU.Fields.DataFieldForeColor.ToString) IsNot DBNull.Value Then
                            ' Uses the same construction as above but reads the DataField-prefixed
                            ' columns of dr for the flags, name and size.
                            fntText = EVDERELMisc.FontCreate(EVDERELMisc.BooleanValue(dr, SU.Fields.DataFieldItalics.ToString), EVDERELMisc.BooleanValue(dr, SU.Fields.DataFieldBold.ToString), _
                            EVDERELMisc.BooleanValue(dr, SU.Fields.DataFieldUnderline.ToString), EVDERELMisc.BooleanValue(dr, SU.Fields.DataFieldStrikeout.ToString), _
                            EVDERELStrings.StringValue(dr, SU.Fields.DataFieldForeColor.ToString), _
                            EVDERELNumbers.SingleValue(dr, SU.Fields.DataFieldFontSize.ToString))
                            ' The colour here comes from the DataFieldBackColor column of dr and
                            ' is applied through the same TextBoxFontSet call as the text-box
                            ' case.
                            .TextBoxFontSet(fntText, System.Drawing.Color.FromArgb(EVDERELNumbers.IntegerValue(dr, SU.Fields.DataFieldBackColor.ToString)))
                        End If
                End Select
            End With
        Catch ex As System.Exception
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

End Class

#End Region
