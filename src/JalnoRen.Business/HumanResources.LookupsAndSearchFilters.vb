' Supplies HumanResources-specific answers to the SasBusiness hooks that the entry controls and
' grids call: validating key fields as they are typed, choosing lookup procedures for grid cells,
' marking required columns and giving default search filters. Each override handles a few field,
' form or column names in a Select Case and passes every other case to the base class.
' ValidateIDColumn can replace the data control's EditDataSet and the ByRef row, so later editing
' works on the loaded record. Failures are logged and become False or Nothing, never rethrown.
' Option Compare Text makes the string comparisons below, such as form, table and column names,
' case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO
Imports NortaNix
Imports NortaNix.SU
Imports EVDEREL.EVDERELNumbers
Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces

Partial Public Class HumanResources
    Inherits SasBusiness

#Region "Business Public Methods"

    ''' <summary>
    ''' Returns False to reject the entry and True to accept it; NewRecord and dr are outputs the
    ''' caller relies on to decide between inserting and editing.
    ''' </summary>
    Friend Overrides Function ValidateIDColumn(ByVal suEntry1 As SuControlParent, ByRef dr As DataRow _
     , ByRef NewRecord As Boolean, ByRef FoundNewDataRow As Boolean) As Boolean
        Try
            Select Case suEntry1.DataFieldName
                Case Fields.TimeCardKey

                    ' Assume a new card until the batch lookup shows this time card already exists
                    ' under a different key.
                    NewRecord = True
                    If suEntry1.SuDataControl Is Nothing = False And dr Is Nothing = False Then
                        Dim Parameters(1) As SqlParameter
                        Parameters(0) = New SqlParameter("@" & Fields.BatchKey.ToString, suEntry1.SuDataControl.BatchKey)
                        Parameters(1) = New SqlParameter("@" & Fields.TimeCardKey.ToString, dr(Fields.TimeCardKey.ToString))
                        Dim LookupRow As DataRow = GetDataRow(Procedures.LookUp.BatchTimeCards.ToString, Parameters)
                        Dim TimeCardKey As Integer = IntegerValue(LookupRow, Fields.BatchDetailKey.ToString)
                        ' A zero key or one equal to the control's current primary key leaves
                        ' NewRecord True; only a different nonzero key switches to editing that
                        ' existing record.
                        If TimeCardKey <> 0 And IntegerValue(suEntry1.SuDataControl.PrimaryKey) <> TimeCardKey Then
                            NewRecord = False
                            ' Reloads through the form's own select procedure, so the edit set has
                            ' the same shape as any other record the form opens.
                            suEntry1.SuDataControl.EditDataSet = GetDataSet(suEntry1.SasForm.ProcedureSelect.ToString, "@Key", TimeCardKey)
                            dr = suEntry1.SuDataControl.EditDataSet.Tables(0).Rows(0)
                        End If
                    End If

                Case Fields.EmployeeID
                    ' Only checked when the ID was typed rather than picked from search; any row
                    ' returned by the leaves lookup means the ID is taken.
                    If suEntry1.SearchDataRow Is Nothing Then
                        Dim sdr As DataRow = GetDataRow(Procedures.LookUp.PersonLeaves.ToString, "@ID", suEntry1.TextBoxText)
                        If sdr Is Nothing = False Then
                            suEntry1.ValidationChange("This ID is already in use in Leaves.", _
                             "", ValidationCodes.InvalidData)
                            Return False
                        End If
                    End If
                Case Fields.PackageLaneKey
                    ' ValidationInformation carries the lane combo, whose text is read as the lane
                    ' number.
                    Dim cboLanesKey As SuComboEntry = CType(suEntry1.ValidationInformation, SuComboEntry)
                    Dim Lane As Integer = IntegerValue(cboLanesKey.TextBoxText)

                    Dim Parameters(0) As SqlParameter
                    Parameters(0) = New SqlParameter("@PackageKey", suEntry1.PrimaryKeyValue)
                    ' The search parameters are set before the refresh so the search view lists
                    ' only this package's lanes.
                    suEntry1.SasForm.SearchParameters = Parameters
                    suEntry1.SuDataControl.SearchDataViewRefresh()

                    Parameters = New SqlParameter(1) {}
                    Parameters(0) = New SqlParameter("@PackageKey", suEntry1.PrimaryKeyValue)
                    Parameters(1) = New SqlParameter("@Lane", Lane)
                    Dim ds As DataSet = GetDataSet(Procedures.Select.PackageLanes.ToString, Parameters)
                    ' The package/lane pair counts as existing only when the select returns
                    ' exactly three tables and exactly one row in the first.
                    If ds Is Nothing = False AndAlso ds.Tables Is Nothing = False _
                     AndAlso ds.Tables.Count = 3 AndAlso ds.Tables(0).Rows.Count = 1 Then
                        NewRecord = False
                        suEntry1.SuDataControl.EditDataSet = ds
                        dr = suEntry1.SuDataControl.EditDataSet.Tables(0).Rows(0)
                        cboLanesKey.ValidationChange("", "", ValidationCodes.ValidKey)
                    Else
                        NewRecord = True
                        ' The lane is flagged only if the combo was touched: empty text with the
                        ' Default code stays quiet, while text "7" with no matching lane is marked
                        ' invalid.
                        If (cboLanesKey.TextBoxText = "" And cboLanesKey.ValidCode = ValidationCodes.Default) _
                         = False Then
                            cboLanesKey.ValidationChange("Invalid lane", "", ValidationCodes.InvalidData, True)
                        End If
                        suEntry1.SuDataControl.DataIsNew = True

                    End If
                Case Else
                    Return MyBase.ValidateIDColumn(suEntry1, dr, NewRecord, FoundNewDataRow)
            End Select
            ' Handled cases that did not reject the entry accept it.
            Return True
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Saved search settings take precedence unless IgnoreSaved is True; after an exception the
    ''' function returns Nothing.
    ''' </summary>
    Friend Overrides Function SearchColumnFilters(ByVal SuDataControl1 As SasControls.SuDataControl, ByVal IgnoreSaved As Boolean) As ColumnFilter()
        Try
            If SuDataControl1.SearchSettingsSaved = True And IgnoreSaved = False _
                 Then
                Return SuDataControl1.SearchColumnFilters
            Else
                Select Case SuDataControl1.OwnerName
                    ' Time card searches start limited to rows where both the employee and the
                    ' record are active.
                    Case Forms.TimeCard.ToString
                        Return New ColumnFilter() _
                         {New ColumnFilter(Fields.EmployeeActive.ToString, _
                           Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "True") _
                         , New ColumnFilter(Fields.Active.ToString, _
                           Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "True")}
                    ' Leave searches likewise start limited to active leaves on active records.
                    Case Forms.Leaves.ToString
                        Return New ColumnFilter() _
                         {New ColumnFilter(Fields.LeaveActive.ToString, _
                           Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "True") _
                         , New ColumnFilter(Fields.Active.ToString, _
                           Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "True")}
                    Case Else
                        Return MyBase.SearchColumnFilters(SuDataControl1, IgnoreSaved)
                End Select
            End If
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Function
#End Region
#Region "Business Internal Methods"

    ''' <summary>
    ''' Returns the name of the lookup procedure for an edited grid cell and fills Parameters ByRef
    ''' for it; cases that return nothing here fall through to the base lookup.
    ''' </summary>
    Friend Overrides Function LookupProcedure(ByVal suGrid1 As SuGrid _
     , ByVal suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell _
     , ByRef Parameters() As SqlParameter, ByVal e As Infragistics.Win.UltraWinGrid.ErrorEventArgs) _
     As String

        Dim ColumnKey As String
        Dim Text As String
        Dim SecondaryName As String
        Dim Name As String

        Try
            Text = suGridCell.Text
            ColumnKey = CellColumnKey(suGridCell)
            LookupProcedureKeys(suGridCell, e, Text, ColumnKey)
            ' The switch uses the cell column's own key, not the ColumnKey computed above.
            Select Case suGridCell.Column.Key
                Case Fields.FederalID.ToString
                    ' Parsed as (form name = Person) = True, so these lookups run only on the
                    ' Person form.
                    If suGrid1.ParentForm.Name = Forms.Person.ToString = True Then
                        ReDim Parameters(0)
                        ' Dashes and spaces are stripped so "123-45 6789" is sent as "123456789".
                        Parameters(0) = New SqlParameter("@FederalID" _
                         , Text.Replace("-", "").Replace(" ", ""))
                        Return Procedures.LookUp.Person.ToString
                    End If
                Case Fields.Last.ToString, Fields.First.ToString
                    If suGrid1.ParentForm.Name = Forms.Person.ToString = True Then
                        ' Both name cells are read from the same row, so editing either name
                        ' searches on the full last/first pair.
                        Name = suGridCell.Row.Cells(Fields.Last.ToString).Text
                        SecondaryName = suGridCell.Row.Cells(Fields.First.ToString).Text
                        ReDim Parameters(1)
                        Parameters(0) = New SqlParameter("@LastName", Name)
                        Parameters(1) = New SqlParameter("@FirstName", SecondaryName)

                        Return Procedures.LookUp.Person.ToString
                    End If
            End Select
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
        ' Also reached after a logged exception, so a failure still yields the base class's
        ' procedure.
        Return MyBase.LookupProcedure(suGrid1, suGridCell, Parameters, e)
    End Function

    ''' <summary>
    ''' Decides whether a grid column must be filled before saving; an exception yields the default
    ''' False.
    ''' </summary>
    Friend Overrides Function RequiredField(ByVal suGrid1 As SuGrid, ByVal ColumnKey As String) As Boolean
        Try
            Select Case ColumnKey
                Case Fields.First.ToString
                    ' First is required only when the grid is bound to the People table; otherwise
                    ' control falls out of the Select to Return False.
                    If suGrid1.DataView Is Nothing = False AndAlso suGrid1.DataView.Table.TableName _
                     = Tables.People.ToString = True Then
                        Return True
                    End If

                Case Fields.ApprovedBy.ToString _
                 , Fields.EmpClassesKey.ToString _
                 , Fields.Last.ToString _
                 , Fields.Repeat1Interval1Key.ToString _
                 , Fields.Repeat1FinalEndDate.ToString _
                 , Fields.HireDate.ToString _
                 , Fields.Repeat1FinalEndDate.ToString _
                 , Fields.ReleaseDate.ToString _
                 , Fields.Repeat1EndDate.ToString
                    Return True
                Case Else
                    Return MyBase.RequiredField(suGrid1, ColumnKey)
            End Select
            ' Reached only from the First case when the grid is not bound to People.
            Return False
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Function
    ''' <summary>
    ''' Supplies row filters for a cell's dropdown or search list, keyed by the column that
    ''' SearchColumnFiltersColumn resolves for the cell.
    ''' </summary>
    Friend Overrides Function SearchColumnFilters(ByRef suGrid1 As SuGrid _
     , ByRef suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell, ByVal ColumnKey As String) _
     As ColumnFilter()

        Try
            ColumnKey = SearchColumnFiltersColumn(suGridCell, ColumnKey)
            Select Case ColumnKey
                ' Assigned time card choices are limited to active rows.
                Case Fields.AssignedTimeCardKey.ToString
                    Return New ColumnFilter() _
                     {New ColumnFilter(Fields.Active.ToString, Infragistics.Win.UltraWinGrid _
                       .FilterComparisionOperator.Equals, "True")}
                Case Fields.LeaveKey.ToString
                    Return New ColumnFilter() _
                     {New ColumnFilter(Fields.Active.ToString, Infragistics.Win.UltraWinGrid _
                       .FilterComparisionOperator.Equals, "True")}
                ' Interval choices are limited to active rows whose Repeat1EndDate is DBNull, that
                ' is rows with no end date set.
                Case Fields.Repeat1Interval2Key.ToString
                    Return New ColumnFilter() _
                     {New ColumnFilter(Fields.Active.ToString, Infragistics.Win.UltraWinGrid _
                       .FilterComparisionOperator.Equals, "True") _
                     , New ColumnFilter(Fields.Repeat1EndDate.ToString, Infragistics.Win.UltraWinGrid _
                       .FilterComparisionOperator.Equals, System.DBNull.Value)}
                Case Else
                    Return MyBase.SearchColumnFilters(suGrid1, suGridCell, ColumnKey)
            End Select
        Catch ex As Exception
            ' After logging, the function falls off its end and returns Nothing, so callers get no
            ' filters.
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Function

#End Region


End Class
