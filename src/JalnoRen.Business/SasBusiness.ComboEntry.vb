' Option Compare Text makes every string comparison and string Select Case in this class
' case-insensitive. The code turns exceptions into UpdateResults with numeric error codes, logs
' failures under the failing routine's name, and validates and configures SU controls. For combo
' entries, a ComboBoxDropDownList overload first binds a DataView and sets key, text and reference
' fields on the control. SetControlProperties later shapes that view's grid columns by table name
' and then marks the control Initialized. Most routines catch, log and carry on rather than
' rethrow, so a step that fails partway leaves the control only partly set up.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Reflection
Imports JalnoRen.SasControls
Imports NortaNix
Imports NortaNix.SU
Imports Infragistics.Win.UltraWinGrid
Imports ColumnFilter = NortaNix.ColumnFilter
Imports JalnoRen.Interfaces
Imports EVDEREL
Imports EVDEREL.EVDERELMisc
Imports EVDEREL.EVDERELStrings

Partial Public Class SasBusiness
    Implements IBusiness, IDisposable

#Region " Protected and Friend Routines"

    ''' <summary>
    ''' Returns Nothing while the application is exiting, so callers must allow for a Nothing
    ''' result. A SqlException is handed to SqlExceptionMessage. Concurrency errors map to -21,
    ''' security or access errors map to -12, and anything else maps to -11 with the exception's own
    ''' message.
    ''' </summary>
    Friend Function SystemExceptionMessage(ByVal ex As Exception, ByVal bSuppressDebugMessage As Boolean) As UpdateResults Implements IBusiness.SystemExceptionMessage
        If SystemSettings.ExitingApplication Then
            Return Nothing
        End If

        ' The result is built from the exception first, so the later branches only overwrite the
        ' number and message.
        Dim ur As New UpdateResults(ex)

        If TypeOf (ex) Is SqlException Then
            ' The SQL branch replaces the result object entirely, so anything the constructor set
            ' is discarded.
            ur = SqlExceptionMessage(DirectCast(ex, SqlException))
        ElseIf TypeOf (ex) Is DBConcurrencyException Then
            ur.ErrorNumber = -21
            ur.ResultMessage = "This record has been modified by another user and cannot be updated."
        ElseIf TypeOf (ex) Is Security.SecurityException OrElse TypeOf (ex) Is System.UnauthorizedAccessException Then
            ur.ErrorNumber = -12
            ur.ResultMessage = "You don't have rights to create this file."
        Else
            ur.ErrorNumber = -11
            ur.ResultMessage = ex.Message
        End If

        Return ur

    End Function

    ''' <summary>
    ''' Overload for callers that pass the routine name themselves, usually from
    ''' MethodBase.GetCurrentMethod.
    ''' </summary>
    Protected Overridable Sub LogSystemException(ByVal ex As Exception, ByVal ErrorSubroutine As String, Optional ByVal AdditionalNotes As String = "")
        ExceptionHandling.LogException(ex, ErrorSubroutine, AdditionalNotes)

    End Sub

    Protected Overridable Sub LogSystemException(ByVal ex As Exception)
        ' The calling frame is read so the log records the caller's routine name.
        ExceptionHandling.LogException(ex, New System.Diagnostics.StackFrame(1).GetMethod().Name, "")

    End Sub

    ''' <summary>
    ''' The check-box overload returns True for every control; only the catch path would fall
    ''' through and return the default False.
    ''' </summary>
    Protected Overridable Function ValidateControl(ByVal suCheckBox1 As SuCheckBox) As Boolean
        Try
            Return True
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Function

    ''' <summary>
    ''' Only the AllowAccess field is touched: it is editable only when the SystemSetupMaintenance
    ''' module setting, read through SystemDataRead and ToBoolean, is true. Other fields are left as
    ''' they are.
    ''' </summary>
    Friend Overridable Sub SetControlProperties(ByVal suCheckBox1 As SuCheckBox)
        Try
            With suCheckBox1
                Select Case .DataFieldName
                    Case Fields.AllowAccess
                        suCheckBox1.Editable = ToBoolean(SystemDataRead(NameOf(NortaNix.SU.SystemFields.SU), LookUpValues.Modules.SystemSetupMaintenance))
                End Select
            End With
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' A required group with no selection, meaning an empty CheckBoxStringValue, is flagged as an
    ''' error and returns False. Any other state clears the validation message and returns True. An
    ''' exception is logged and the function returns the default False.
    ''' </summary>
    Friend Overridable Function ValidateControl(ByVal SuCheckGroup1 As SuCheckGroup) As Boolean
        Try

            Select Case SuCheckGroup1.DataFieldName
                Case Else
                    If SuCheckGroup1.Required And SuCheckGroup1.CheckBoxStringValue = "" Then
                        SuCheckGroup1.ValidationChange("Invalid selection.", "", ValidationCodes.Error)
                        Return False
                    Else
                        SuCheckGroup1.ValidationChange("", "", ValidationCodes.Valid)
                        Return True
                    End If
            End Select
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Function

    ''' <summary>
    ''' Returns early, without setting Initialized, when band 0 has no columns or the search view
    ''' has no table. Otherwise it hides the key column, moves the text column to the first position
    ''' and sorts ascending on it before applying table-specific changes.
    ''' </summary>
    Friend Overridable Sub SetControlProperties(ByRef suEntry1 As SuComboEntry, ByVal ComboBox1 As Infragistics.Win.UltraWinGrid.UltraCombo)
        Try
            With suEntry1
                If ComboBox1.DisplayLayout.Bands(0).Columns.Count = 0 Then
                    Return
                End If
                If .SearchDataView.Table Is Nothing Then
                    Return
                End If

                .ColumnHide(.KeyFieldName.ToString, True)
                .ColumnVisiblePositionSet(.TextFieldName.ToString, 0, 0)
                .ColumnSort(New ColumnSort(.TextFieldName.ToString, SortIndicator.Ascending))

                ' The table name is matched against enum names. Because of Option Compare Text,
                ' differences in letter case do not matter here.
                Select Case .SearchDataView.Table.TableName
                    Case Procedures.Search.Bank.ToString, Procedures.Search.CheckingAccounts.ToString
                        .ColumnHide(Fields.DisplayText.ToString, True)
                    Case Procedures.Search.CourseInstallment.ToString, Procedures.Search.CourseInstallmentByContract.ToString
                        ' The control's Tag picks the header: the promissory sort-group tag
                        ' renames Description. In every case all columns except Description are
                        ' hidden.
                        Select Case EVDERELStrings.ToString(suEntry1.Tag)
                            Case LookUpValues.CustomFields.PromissoryLetterSortGroup.ToString
                                .ColumnHeader(Fields.Description.ToString, "Sort Group Description")
                                .ColumnHideExcluding(Fields.Description.ToString, True, 0)
                            Case Else
                                .ColumnHideExcluding(Fields.Description.ToString, True, 0)
                        End Select
                    Case Procedures.Search.CustomContacts.ToString
                        ' Earlier sorts are cleared first, so Position descending replaces the
                        ' ascending text sort added above instead of being added after it.
                        suEntry1.SortedColumnsClear(0)
                        .ColumnSort(New ColumnSort(Fields.Position.ToString, SortIndicator.Descending))

                    Case Procedures.Search.CustomFieldLabels.ToString
                        .ColumnHide(Fields.ScreenCodesKey.ToString, True)
                        .ColumnHide(Fields.ScreenLabelsSeqNumber.ToString, True)
                        .ColumnHide(Fields.Label.ToString, True)
                        ' The Label column stays hidden but is still made the only sort key.
                        suEntry1.SortedColumnsClear(0)
                        .ColumnSort(New ColumnSort(Fields.Label.ToString, SortIndicator.Ascending))
                    Case Tables.Miscellaneous.ToString
                        .ColumnHide(Fields.MiscellaneousCodesKey.ToString, True)
                        .ColumnHeader(suEntry1.DisplayMember, .LabelText)
                        .ColumnMinimumWidth(suEntry1.DisplayMember, suEntry1.TextBoxSize.Width)
                    Case Procedures.Search.Miscellaneous.ToString, Tables.MiscellaneousCodes.ToString
                        .ColumnHide(Fields.FromDate.ToString, True)

                        ' Whichever of Code, KeyLookup and CodeDescription is not the text field
                        ' is hidden, together with LookUpTextDescription. In the Else case,
                        ' LookUpTextDescription stays visible and the other three are hidden.
                        Select Case suEntry1.TextFieldName
                            Case Fields.Code
                                .ColumnHide(Fields.KeyLookup.ToString, True)
                                .ColumnHide(Fields.LookUpTextDescription.ToString, True)
                                .ColumnHide(Fields.CodeDescription.ToString, True)
                            Case Fields.KeyLookup
                                .ColumnHide(Fields.Code.ToString, True)
                                .ColumnHide(Fields.LookUpTextDescription.ToString, True)
                                .ColumnHide(Fields.CodeDescription.ToString, True)
                            Case Fields.CodeDescription
                                .ColumnHide(Fields.KeyLookup.ToString, True)
                                .ColumnHide(Fields.Code.ToString, True)
                                .ColumnHide(Fields.LookUpTextDescription.ToString, True)
                            Case Else
                                .ColumnHide(Fields.KeyLookup.ToString, True)
                                .ColumnHide(Fields.Code.ToString, True)
                                .ColumnHide(Fields.CodeDescription.ToString, True)

                        End Select
                        ' The text column is resized to fit the rows currently visible. If this or
                        ' any later step throws, the exception is logged and Initialized is not
                        ' set.
                        ComboBox1.DisplayLayout.Bands(0).Columns(suEntry1.TextFieldName.ToString).PerformAutoResize(PerformAutoSizeType.VisibleRows)

                        .ColumnHeader(suEntry1.TextFieldName.ToString, .LabelText)

                        ' The enum is converted to Boolean, so the default value 0 (Nothing) skips
                        ' this block and any nonzero field shows its column with a Description
                        ' header.
                        If .RefFieldName Then
                            .ColumnHide(.RefFieldName.ToString, False)
                            .ColumnHeader(.RefFieldName.ToString, "Description")
                        End If

                        Select Case .DataFieldName
                            Case Fields.KeyYesNo, Fields.KeyYesNoPrevious
                                ' For KeyYesNo, rows whose KeyLookup is '0' are filtered out
                                ' unless the Tag is "Allow0". KeyYesNoPrevious always keeps them.
                                If .DataFieldName = Fields.KeyYesNo AndAlso EVDERELStrings.ToString(suEntry1.Tag) <> "Allow0" Then
                                    .SearchDataView.RowFilter = Fields.KeyLookup.ToString & "<>'0'"
                                End If

                                ' Neither KeyYesNo nor KeyYesNoPrevious contains "CodeLkUpKey", so
                                ' Replace leaves the name as is. For KeyYesNo, the header becomes
                                ' FriendlyName("KeyYesNo") & " Description".
                                .ColumnHeader(Fields.LookUpTextDescription.ToString, FriendlyName(.DataFieldName.ToString.Replace("CodeLkUpKey", "")) & " Description")
                            ' Tier fields show KeyLookup, labelled with the control's label, and
                            ' hide the Code and description columns.
                            Case Fields.Tier, Fields.SU_Tier
                                .ColumnHide(Fields.KeyLookup.ToString, False)
                                .ColumnHide(Fields.Code.ToString, True)
                                .ColumnHide(Fields.LookUpTextDescription.ToString, True)
                                .ColumnHeader(Fields.KeyLookup.ToString, suEntry1.LabelText)
                                .ColumnMinimumWidth(suEntry1.DisplayMember, suEntry1.TextBoxSize.Width)
                            Case Else
                                .ColumnMinimumWidth(suEntry1.DisplayMember, suEntry1.TextBoxSize.Width)
                        End Select
                    Case Procedures.Search.Records.ToString
                        If suEntry1.DataFieldName = Fields.KeyTextRecordStorageLocation Then
                            ' The storage-location lookup is narrowed at the view level to
                            ' FieldType 'US', and the grid's own column filter on FieldType is
                            ' then cleared.
                            .SearchDataView.RowFilter = Fields.FieldType.ToString & "= 'US'"
                            .ColumnFilterClear(Fields.FieldType.ToString)
                        End If
                    Case Else
                        ' As at the RefFieldName check, a zero DataFieldName skips this block.
                        ' When no DisplayMember is set, the data field's enum name is used.
                        If .DataFieldName Then
                            If .DisplayMember = "" Then .DisplayMember = .DataFieldName.ToString
                        End If
                        ' Saved filters (IgnoreSaved False) and sorts come through the overridable
                        ' hooks below, so a subclass can replace them for any control.
                        suEntry1.FilterGrid(SearchColumnFilters(suEntry1, False))
                        suEntry1.SearchColumnSorts = SearchColumnSorts(suEntry1)
                        suEntry1.SortGrid()

                End Select

                ' Reached only when there was no early return and no exception.
                .Initialized = True
            End With

        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub
    ''' <summary>
    ''' Empty hook that subclasses override for control-specific setup.
    ''' </summary>
    Friend Overridable Sub SetControlProperties(ByRef suDataControl1 As SuDataControl)

    End Sub
    ''' <summary>
    ''' Only search-form controls are affected. When SortDescription is blank, it is copied from
    ''' DescriptionText and DateOfLastUpdate is stamped with today's date.
    ''' </summary>
    Friend Overridable Sub SaveAdditionalValues(ByRef SuDataControl1 As SuDataControl, ByVal drExtraValues As DataRow)
        Try
            With SuDataControl1
                Select Case .OwnerName
                    Case Forms.SearchForm.ToString
                        If StringValue(.EditDataRow, Fields.SortDescription.ToString) = "" Then
                            .EditDataRow(Fields.SortDescription.ToString) = .EditDataRow(Fields.DescriptionText.ToString)
                            .EditDataRow(Fields.DateOfLastUpdate.ToString) = Date.Today
                        End If
                End Select
            End With

        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub
    ''' <summary>
    ''' Returns Nothing when IgnoreSaved is set, and otherwise the control's saved filters. An
    ''' exception is logged and also yields Nothing.
    ''' </summary>
    Friend Overridable Function SearchColumnFilters(ByVal SuDataControl1 As SuDataControl, ByVal IgnoreSaved As Boolean) As NortaNix.ColumnFilter()
        Try
            Select Case SuDataControl1.OwnerName
                Case Else
                    If IgnoreSaved Then
                        Return Nothing
                    Else
                        Return SuDataControl1.SearchColumnFilters
                    End If
            End Select
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Function

    Friend Overridable Function SearchColumnSorts(ByVal SuDataControl1 As SuDataControl) As ColumnSort()
        Return SuDataControl1.SearchColumnSorts
    End Function

    Protected Overridable Sub ComboBoxDropDownList(ByVal suEntry1 As SuControlParent, ByVal LookUpListDescription As LookUpValues.LookUpListDescriptions, Optional ByVal KeyFieldName As Fields = Fields.ListID, Optional ByVal TextFieldName As Fields = Fields.ListName, Optional ByVal RefFieldName As Fields = Nothing)
        Try
            With suEntry1
                Dim dv As New DataView
                dv.Table = GetDataSet(Procedures.Search.Miscellaneous.ToString, "@Description", LookUpListDescription.ToString).Tables(0)
                dv.Sort = TextFieldName.ToString

                ComboBoxDropDownList(suEntry1, KeyFieldName, TextFieldName, RefFieldName, dv)

            End With
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub
    ''' <summary>
    ''' Binds the fields and view, then turns off the search form's add and edit buttons so the list
    ''' is pick-only.
    ''' </summary>
    Protected Overridable Sub ComboBoxDropDownList(ByVal suEntry1 As SuControlParent, ByVal KeyFieldName As Fields, ByVal TextFieldName As Fields, Optional ByVal RefFieldName As Fields = Nothing, Optional ByRef dv As DataView = Nothing)
        Try
            With suEntry1
                .KeyFieldName = KeyFieldName
                .TextFieldName = TextFieldName
                .RefFieldName = RefFieldName
                .SearchDataView = dv
                .SearchAddButton = False
                .SearchEditButton = False
            End With
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub
    ''' <summary>
    ''' Sets DisplayMember and ValueMember before assigning the view. There is no Try block here, so
    ''' errors from GetDataView reach the caller, and the add and edit buttons are left unchanged.
    ''' </summary>
    Friend Overridable Sub ComboBoxDropDownList(ByVal suEntry1 As SuComboEntry, ByVal SearchProc As String, ByVal ValueMember As String, ByVal DisplayMember As String)
        suEntry1.DisplayMember = DisplayMember
        suEntry1.ValueMember = ValueMember
        suEntry1.SearchDataView = GetDataView(SearchProc)

    End Sub

#End Region
End Class
