' Sets up report-writer grids and datasets: how each grid row looks and whether it can be edited,
' merging looked-up rows into batch tables, naming the tables a select procedure returns, and
' sending a save to the right routine. NameDataTables gives result tables their names by position.
' SetGridRow then switches on those table names (or on the parent form's name) to set cell styles,
' value lists, editors and activation. SaveDataset picks a save routine by the name of table 0.
' SystemSettings.GodMode turns off every lock that SetGridRow would apply. Option Compare Text
' makes string = and Select Case comparisons here case-insensitive, but not StartsWith or
' EndsWith.
Option Compare Text

Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces
Imports EVDEREL
Imports NortaNix
Imports JalnoRen.SasControls.SharedFunctions


Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors

Partial Public Class ReportWriter
    Inherits SasBusiness

#Region "Public Methods"

    ''' <summary>
    ''' Runs once per grid row. It chooses behaviour from the grid's DataTableName and, for some
    ''' tables, from the hosting form's name. Any exception ends the setup for that row and is
    ''' logged only while the form is open and not closing.
    ''' </summary>
    Friend Overrides Sub SetGridRow(ByRef suGrid1 As SuGrid, ByRef e As UltraWinGrid.UltraGridRow)
        'NOTE: This in also called when reports are run!
        Try
            Select Case suGrid1.DataTableName
                Case SU.Tables.rw_Report_Selection_x_Section
                    Select Case suGrid1.ParentForm.Name
                        Case SU.Forms.rwRunParameters.ToString
                            ' Selects only the sections for this row's Section_Key, ordered by
                            ' Sort_Sequence. The filter is built from the cell text, so an empty
                            ' Section_Key makes the expression invalid; that raises, and the outer
                            ' Catch handles it.
                            Dim dvReportSections As DataView = New DataView(suGrid1.SuDataControl.EditDataSet.Tables(SU.Tables.rw_Report_Sections.ToString),
                                         SU.Fields.Section_Key.ToString & "=" & e.Cells(SU.Fields.Section_Key.ToString).Text,
                                         SU.Fields.Sort_Sequence.ToString, DataViewRowState.CurrentRows)
                            If dvReportSections.Count > 0 Then
                                ' The value list is named after the section key, for example key 7
                                ' gives "Report7". Its display text is Section_Name and its stored
                                ' value is Section_Number.
                                Dim vl As ValueList = ValueListAdd(suGrid1, dvReportSections, "Report" & e.Cells(SU.Fields.Section_Key.ToString).Text, SU.Fields.Section_Number.ToString, SU.Fields.Section_Name.ToString, True)
                                e.Cells(SU.Fields.Section_Number.ToString).Style = UltraWinGrid.ColumnStyle.DropDownList
                                e.Cells(SU.Fields.Section_Number.ToString).ValueList = vl
                                suGrid1.ColumnAutoCompleteMode(e.Band.Index, SU.Fields.Section_Number.ToString)
                            Else
                                ' With no sections to choose from, the section number cannot be
                                ' edited at all.
                                e.Cells(SU.Fields.Section_Number.ToString).Activation = Activation.NoEdit
                            End If
                            ' Exit Select leaves only the form Select. The two locks below apply
                            ' only to rows locked by the user, and only when GodMode is off.
                            If Not ToBoolean(e.Cells(SU.Fields.LockedByUser.ToString).Value) Or SystemSettings.GodMode Then Exit Select
                            e.Cells(SU.Fields.Section_Number.ToString).Activation = Activation.NoEdit
                            e.Cells(SU.Fields.Allow_Enrollee_Override.ToString).Activation = Activation.NoEdit
                        Case SU.Forms.rwReportScheduling.ToString
                            ' And binds tighter than Or, so this reads (not locked and not a
                            ' standard filter) or GodMode. The empty Then branch leaves the row
                            ' editable. Example: locked False, standard True, GodMode off goes to
                            ' Else and locks both cells. CBool on a DBNull cell throws, and the
                            ' outer Catch handles it.
                            If Not CBool(e.Cells(SU.Fields.LockedByUser.ToString).Value) And Not CBool(e.Cells(SU.Fields.Is_Standard_Filter.ToString).Value) Or SystemSettings.GodMode Then
                            Else
                                e.Cells(SU.Fields.Section_Number.ToString).Activation = Activation.NoEdit
                                e.Cells(SU.Fields.Allow_Enrollee_Override.ToString).Activation = Activation.NoEdit
                            End If
                    End Select
                Case SU.Tables.rw_Report_Settings
                    ' Filter_Value always shows an edit button. When it is DBNull it is seeded
                    ' from Operator_Key, and e.Update() commits that default to the row's data.
                    e.Cells(SU.Fields.Filter_Value.ToString).Style = UltraWinGrid.ColumnStyle.EditButton
                    If e.Cells(SU.Fields.Filter_Value.ToString).Value Is DBNull.Value Then
                        e.Cells(SU.Fields.Filter_Value.ToString).Value = e.Cells(SU.Fields.Operator_Key.ToString).Value
                        e.Update()
                    End If
                Case SU.Tables.rp_running_Setting_Prompts
                    ' The row's own font columns supply the appearance. CSng on a DBNull Font_Size
                    ' throws, and then the appearance and Display text below are never set.
                    Dim appWhere As Infragistics.Win.Appearance = FontAppearanceAdd(suGrid1,
                                                                                                     e.Cells(SU.Fields.Operator_WHERE.ToString).Text,
                                                                                                     e.Cells(SU.Fields.Foreground_Color.ToString).Text,
                                                                                                     InfragisticsBoolean(e.Cells(SU.Fields.Strikeout_Font.ToString).Value),
                                                                                                     InfragisticsBoolean(e.Cells(SU.Fields.Underline_Font.ToString).Value),
                                                                                                     InfragisticsBoolean(e.Cells(SU.Fields.Bold_Font.ToString).Value),
                                                                                                     InfragisticsBoolean(e.Cells(SU.Fields.Italic_Font.ToString).Value),
                                                                                                     CSng(e.Cells(SU.Fields.Font_Size.ToString).Value))
                    ' Back_Color holds an ARGB integer. The inner Try means a null or invalid
                    ' colour only leaves the default back colour, and the appearance is still
                    ' applied.
                    Try
                        appWhere.BackColor = System.Drawing.Color.FromArgb(CInt(e.Cells(SU.Fields.Back_Color.ToString).Value))
                    Catch ex As Exception
                        'do nothing
                    End Try
                    e.Appearance = appWhere
                    ' The Display cell shows a friendly form of the WHERE operator text instead of
                    ' the raw value.
                    e.Cells("Display").Value = EVDERELStrings.FriendlyName(e.Cells(SU.Fields.Operator_WHERE.ToString).Text)

                Case SU.Tables.rw_Category_x_Report
                    If suGrid1.ParentForm.Name = SU.Forms.rwReportCategories.ToString Then
                        ' On the categories form, rows that are not reports are hidden, so only
                        ' actual reports are listed there.
                        If Not CBool(e.Cells(SU.Fields.Is_Report.ToString).Value) Then

                            e.Hidden = True
                        End If
                    End If

                Case SU.Tables.vlkp_Report_Filters_For_User
                    ' This test uses SasForm.Name rather than ParentForm.Name as the other
                    ' branches do.
                    If suGrid1.SasForm.Name = SU.Forms.rwReportSections.ToString Then
                        If Not CBool(e.Cells(SU.Fields.Is_Active.ToString).Value) Then
                            ' Inactive filters get the delete image in the row-selector column.
                            ' Active ones have that cell disabled unless GodMode is on.
                            e.Cells(SuGrid.SpecialColumnKeys.RowSelectorImage.ToString).ButtonAppearance.Image = suGrid1.ImageDeleteIndex
                        Else
                            If Not SystemSettings.GodMode Then e.Cells(SuGrid.SpecialColumnKeys.RowSelectorImage.ToString).Activation = Activation.Disabled
                        End If
                    End If

                Case SU.Tables.tbl_Variables_x_Report
                    If suGrid1.ParentForm.Name = SU.Forms.rwVariableSorts.ToString Then
                        ' Or does not short-circuit, so Variable_Case_Text is always converted.
                        ' CStr of DBNull throws, which the outer Catch handles. Grouped or formula
                        ' variables can be activated but their sort order cannot be edited; all
                        ' others get a button.
                        If CBool(e.Cells(SU.Fields.Include_in_Group_by.ToString).Value) Or CStr(e.Cells(SU.Fields.Variable_Case_Text.ToString).Value).StartsWith("[Formula") Then
                            e.Cells(SU.Fields.Sort_Order.ToString).Activation = Activation.ActivateOnly
                        Else
                            e.Cells(SU.Fields.Sort_Order.ToString).Style = UltraWinGrid.ColumnStyle.Button
                        End If
                        ' Both title cells take a column style from the variable's data type
                        ' through CellStyle.
                        e.Cells(SU.Fields.Variables_Title.ToString).Style = CellStyle(e.Cells(SU.Fields.Data_Type_Key.ToString).Text)
                        e.Cells(SU.Fields.Sort_Column_Title_Print.ToString).Style = CellStyle(e.Cells(SU.Fields.Data_Type_Key.ToString).Text)
                        ' EndsWith is a .NET method, so this test is case-sensitive despite Option
                        ' Compare Text. Month variables get a month/year mask editor, and one
                        ' editor instance is shared by both cells.
                        If e.Cells(SU.Fields.Variable_Case_Text.ToString).Text.EndsWith("Month") Then
                            Dim ed2 As New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
                            ed2.MaskInput = "{LOC}mm/yyyy"
                            e.Cells(SU.Fields.Variables_Title.ToString).EditorComponent = ed2
                            e.Cells(SU.Fields.Sort_Column_Title_Print.ToString).EditorComponent = ed2
                        End If

                    End If
                Case SU.Tables.rw_Report_Category_Rights
                    If Not CBool(e.Cells(SU.Fields.LockedByUser.ToString).Value) Or SystemSettings.GodMode Then Exit Select
                    e.Cells(SU.Fields.Section_Number.ToString).Activation = Activation.NoEdit
                    e.Cells(SU.Fields.Allow_Enrollee_Override.ToString).Activation = Activation.NoEdit
                Case SU.Tables.rw_Report_Schedule_Settings
                    Call MyBase.SetGridRow(suGrid1, e)

                ' The run-report selection grids are recognised by the name of their view's table,
                ' not by DataTableName.
                Case Else
                    If suGrid1.DataView.Table.TableName = dsRunReportSelections.TableNames.GroupSections.ToString Then
                        Select Case e.Cells(dsRunReportSelections.Fields.Group.ToString).Text
                            ' Only the two no-sort group fields get a search button; every other
                            ' group's search cell can be activated only.
                            Case "[vprEmployeeSorts].[NoSortGroupID]", "[vprEmployeeSorts].[NoSortGroupDescription]"
                                e.Cells(dsRunReportSelections.Fields.GroupSearch.ToString).Style = UltraWinGrid.ColumnStyle.Button
                            Case Else
                                e.Cells(dsRunReportSelections.Fields.GroupSearch.ToString).Activation = Activation.ActivateOnly
                        End Select
                    ElseIf suGrid1.DataView.Table.TableName = dsRunReportSelections.TableNames.Variables.ToString Then
                        ' The value cell is styled by data type. DateMonthYear also gets the same
                        ' mm/yyyy editor used for month variables.
                        e.Cells(dsRunReportSelections.Fields.VariableValue.ToString).Style = CellStyle(e.Cells(SU.Fields.Data_Type_Key.ToString).Text)

                        If e.Cells(SU.Fields.Data_Type_Key.ToString).Text = SU.RWDataTypes.DateMonthYear.ToString Then
                            Dim ed2 As New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
                            ed2.MaskInput = "{LOC}mm/yyyy"
                            e.Cells(dsRunReportSelections.Fields.VariableValue.ToString).EditorComponent = ed2
                        End If
                        ' And evaluates both sides. The lookup runs only when a parameter type key
                        ' is set but its ID is still null. If no parameter type row is found, the
                        ' ID stays null.
                        If (Not e.Cells(dsRunReportSelections.Fields.ParameterTypeKey.ToString).Value Is DBNull.Value) And (e.Cells(dsRunReportSelections.Fields.ParameterTypeID.ToString).Value Is DBNull.Value) Then
                            ' If user has not yet tabbed from group search cell, we still have the group key so we don't need the desciption
                            ' or the search value highlighted, but, this is safer, just in case:
                            Dim rw As DataRow = GetDataRow(SU.Procedures.Select.rw_Parameter_Types.ToString, "@Key",
                                                           e.Cells(dsRunReportSelections.Fields.ParameterTypeKey.ToString).Value)
                            If Not rw Is Nothing Then
                                e.Cells(dsRunReportSelections.Fields.ParameterTypeID.ToString).Value = _
                                    rw(SU.Fields.Parameter_Type_ID.ToString)
                            End If
                        End If
                    End If
            End Select

        Catch ex As System.Exception
            ' If SasForm is Nothing or the form is closing, the exception is dropped without being
            ' logged.
            If Not suGrid1.SasForm Is Nothing AndAlso Not suGrid1.SasForm.FormIsClosing Then LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Maps a report data type name to a grid column style. Matching is case-insensitive under
    ''' Option Compare Text, so "datemonthyear" also gives Date. Any unmatched or empty name falls
    ''' through to Edit.
    ''' </summary>
    Private Function CellStyle(ByVal DataType As String) As Infragistics.Win.UltraWinGrid.ColumnStyle

        Try
            Select Case DataType

                Case SU.RWDataTypes.DateAndTime.ToString,
                    SU.RWDataTypeCategories.DateAndTime.ToString,
                    SU.RWDataTypes.Time.ToString
                    Return UltraWinGrid.ColumnStyle.DateTime

                Case SU.RWDataTypes.DateFormat.ToString,
                    SU.RWDataTypes.DateMonthYear.ToString
                    Return UltraWinGrid.ColumnStyle.Date

                Case SU.RWDataTypes.TimeOfDay.ToString
                    Return UltraWinGrid.ColumnStyle.Time

            End Select


        Catch ex As System.Exception
            'do nothing
        End Try
        ' Reached for every data type not matched above, for example a plain text type.
        Return UltraWinGrid.ColumnStyle.Edit
    End Function
    ''' <summary>
    ''' Adds rows from the first table of MergeDataSet that are missing from MainDataView's table,
    ''' then returns the same MainDataView with the new rows in its table. With no MergeDataSet the
    ''' view comes back unchanged. If MainDataView is Nothing, the error is logged and Nothing is
    ''' returned.
    ''' </summary>
    Public Overrides Function MergedDataView(ByVal TableName As SU.Tables, Optional ByRef MainDataView As System.Data.DataView = Nothing,
                                                      Optional ByVal MergeDataSet As System.Data.DataSet = Nothing,
                                                      Optional ByVal BatchKey As Long = 0, Optional ByVal Amount As Decimal = 0) As System.Data.DataView
        Try
            If MergeDataSet Is Nothing Then Return MainDataView

            Select Case TableName
                Case SU.Tables.rw_Batch_x_Report
                    Dim dv2 As New DataView
                    dv2.Table = MainDataView.Table
                    ' Sorting by Report_Key lets Find look up each incoming Key. Example: the
                    ' table holds reports 3 and 5, and the merge set has Keys 3, 4 and 5; only 4
                    ' is added, with this BatchKey.
                    dv2.Sort = SU.Fields.Report_Key.ToString

                    ' The view follows rows added to its table, so a Key repeated within the merge
                    ' set is added only once.
                    For Each Row As DataRow In MergeDataSet.Tables(0).Rows
                        If dv2.Find(Row(SU.Fields.Key.ToString)) < 0 Then
                            Dim newRow As DataRow = dv2.Table.NewRow
                            newRow(SU.Fields.Batch_Key.ToString) = BatchKey
                            newRow(SU.Fields.Report_Key.ToString) = Row(SU.Fields.Key.ToString)
                            dv2.Table.Rows.Add(newRow)
                        End If
                    Next

                Case SU.Tables.rw_Batch_Sections
                    Dim dv3 As New DataView
                    dv3.Table = MainDataView.Table
                    Dim firstRecord As Boolean
                    ' This is worked out before any rows are added. Every section added to a table
                    ' that started empty gets Allow_Enrollee_Override True; sections added to a
                    ' table that already had rows get False.
                    firstRecord = (dv3.Table.Rows.Count = 0)
                    dv3.Sort = SU.Fields.Section_Number.ToString
                    For Each Row As DataRow In MergeDataSet.Tables(0).Rows
                        ' Sections whose Sort_Sequence gives 0 are skipped, including text that
                        ' does not start with a number, since Val returns 0 for it.
                        If Val(Row(SU.Fields.Sort_Sequence.ToString)) = 0 Then Continue For
                        If dv3.Find(Row(SU.Fields.Section_Number.ToString)) < 0 Then

                            Dim newRow As DataRow = dv3.Table.NewRow
                            newRow(SU.Fields.Allow_Enrollee_Override.ToString) = firstRecord
                            newRow(SU.Fields.Batch_Key.ToString) = BatchKey
                            newRow(SU.Fields.Section_Number.ToString) = Row(SU.Fields.Section_Number.ToString)
                            newRow(SU.Fields.Section_Name.ToString) = Row(SU.Fields.Section_Name.ToString)
                            dv3.Table.Rows.Add(newRow)
                        End If
                    Next

                Case SU.Tables.rw_Report_Schedule_Settings
                    ' The base result is discarded; this method still returns MainDataView.
                    Call MyBase.MergedDataView(TableName, MainDataView, MergeDataSet, BatchKey, Amount)

            End Select

        Catch ex As System.Exception
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

        Return MainDataView
    End Function
    ''' <summary>
    ''' Names the result tables by their position in the dataset for each known procedure. Table 0
    ''' keeps its own name except for rw_Report_Definition and rw_Run_Report. There is no Try, so a
    ''' dataset with fewer tables than a branch expects throws to the caller. Unknown procedures go
    ''' to the base class.
    ''' </summary>
    Friend Overrides Function NameDataTables(ByVal ProcedureName As String, ByVal ds As DataSet) As DataSet
        Select Case ProcedureName
            Case SU.Procedures.Select.SelectReportCategories.ToString
                ds.Tables(1).TableName = SU.Tables.rw_Report_Selection_x_Section.ToString
                ds.Tables(2).TableName = SU.Tables.rw_Report_Sections.ToString

            Case SU.Procedures.Select.WriterDefaultsDataSelect.ToString
                ds.Tables(1).TableName = SU.Tables.rw_Report_Settings.ToString
                ds.Tables(2).TableName = SU.Tables.rp_running_Setting_Prompts.ToString
            Case SU.Procedures.Select.SelectFormulas.ToString
                ds.Tables(1).TableName = SU.Tables.rw_Formulas.ToString
            Case SU.Procedures.Select.rw_Report_Rights.ToString
                ds.Tables(1).TableName = SU.Tables.rw_Report_Category_Rights.ToString
                ds.Tables(2).TableName = SU.Tables.rw_Report_Selection_x_Section.ToString
                ds.Tables(3).TableName = SU.Tables.rw_Report_Sections.ToString
                ds.Tables(4).TableName = SU.Tables.rw_Saved_Report_Runs.ToString
            Case SU.Procedures.Select.rw_Report_Definition.ToString
                ds.Tables(0).TableName = SU.Tables.vlkp_Report_Filters_For_User.ToString
                ds.Tables(1).TableName = SU.Tables.tbl_Variables_x_Report.ToString
                ds.Tables(2).TableName = SU.Tables.rw_Report_Sections.ToString
                ds.Tables(3).TableName = SU.Tables.rw_Batch_Sections.ToString
                ds.Tables(4).TableName = SU.Tables.rw_Batch_x_Report.ToString
                ds.Tables(5).TableName = SU.Tables.rw_Report_Category_Rights.ToString
                ds.Tables(6).TableName = SU.Tables.rw_Report_Selection_x_Section.ToString
            Case SU.Procedures.Select.SelectVWRWREPORTPARAMETERS.ToString
                ds.Tables(1).TableName = SU.Tables.rw_Batch_Sections.ToString
                ds.Tables(2).TableName = SU.Tables.rw_Batch_x_Report.ToString
            Case SU.Procedures.Select.rw_Run_Report.ToString
                ds.Tables(0).TableName = SU.Tables.tbl_Variables_x_Report.ToString
                ds.Tables(1).TableName = SU.Tables.rw_Batch_x_Report.ToString
                ds.Tables(2).TableName = SU.Tables.rw_Report_Selection_x_Section.ToString
                ds.Tables(3).TableName = SU.Tables.rw_Report_Category_Rights.ToString
                ds.Tables(4).TableName = SU.Tables.rw_Report_Sections.ToString
                ds.Tables(5).TableName = SU.Tables.tbl_Variable_Categories.ToString
            Case SU.Procedures.Select.rw_Saved_Reports.ToString
                ds.Tables(1).TableName = SU.Tables.rw_Saved_Report_Runs.ToString
            Case Else
                Return MyBase.NameDataTables(ProcedureName, ds)
        End Select
        Return ds
    End Function

    ''' <summary>
    ''' Picks a save routine by the name of the first table in the edit dataset, which must match a
    ''' procedure name. vFile_Reports returns a zero result without saving. Names not listed return
    ''' code -100, and exceptions become an exception message result.
    ''' </summary>
    Friend Overrides Function SaveDataset(ByVal SasBaseForm1 As Interfaces.ISasForms, ByVal suDataControl1 As SasControls.SuDataControl) As UpdateResults
        Try
            Select Case suDataControl1.EditDataSet.Tables(0).TableName
                Case SU.Procedures.Select.SelectReportCategories.ToString
                    Return RwCategoriesSave(suDataControl1.EditDataSet)
                Case SU.Procedures.Select.WriterDefaultsDataSelect.ToString
                    Return RwDefaultSettingsSave(suDataControl1.EditDataSet, suDataControl1.DataGroup)
                Case SU.Procedures.Select.SelectFormulas.ToString
                    Return RwFormulasSave(suDataControl1.EditDataSet)
                Case SU.Procedures.Select.SelectVWRWREPORTPARAMETERS.ToString
                    Return RwReportParametersSave(suDataControl1.EditDataSet)
                Case SU.Procedures.Select.rw_Report_Titles.ToString
                    Return RwReportSelectionSave(suDataControl1.EditDataSet)
                Case SU.Procedures.Select.rw_Report_Rights.ToString
                    ' Rights saves also need the control's BatchKey, and default settings saves at
                    ' the case above take its DataGroup.
                    Return RwSettingsSave(suDataControl1.EditDataSet, suDataControl1.BatchKey)
                Case SU.Procedures.Select.rw_Reports.ToString, SU.Procedures.Search.rw_Reports.ToString, SU.Procedures.Search.SearchReportDetails.ToString
                    Return RwReportsSave(suDataControl1.EditDataSet)
                Case SU.Procedures.Select.vFile_Reports.ToString
                    Return New UpdateResults(0, "")
                Case Else

                    Return New UpdateResults(-100, "Need to call SaveDataset!")
            End Select

        Catch ex As System.Exception
            Return SystemExceptionMessage(ex)
        End Try
    End Function

#End Region

End Class
