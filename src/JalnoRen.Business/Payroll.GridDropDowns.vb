' Supplies the payroll-specific grid hooks that a SasBusiness subclass overrides: cached drop-down
' lists for timecard weekdays and pay codes, column layout for report-column drop-downs, and extra
' cell validation for a few named forms. Each hook picks its case by form name, owner name, column
' key or table name, and sends anything it does not handle to the base class. Option Compare Text
' makes every string "=", "<>" and Select Case comparison in the file case-insensitive, including
' the name checks during validation and the form and table name matches.
Option Compare Text

Imports System.Data.SqlClient
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports ColumnFilter = NortaNix.ColumnFilter
Imports JalnoRen.SasControls
Imports JalnoRen.SasControls.suGridDropDown
Imports JalnoRen.SasControls.suForm
Imports JalnoRen.SasControls.suControls
Imports JalnoRen.SasInterfaces
Imports NortaNix
Imports NortaNix.SU

Partial Public Class Payroll
    Inherits SasBusiness

#Region " Public Functions "

    ''' <summary>
    ''' Looks up an employee's pay code record for one fiscal year end and, if it is missing, offers
    ''' to copy an existing wage record into that year. When the lookup finds rows, a view of them
    ''' is returned only if ReturnSingleRow is set; otherwise the result is Nothing. Nothing is also
    ''' returned when no copy source exists or the user declines.
    ''' </summary>
    Private Function CopyPayCodeFiscalYear(ByVal EmployeeKey As Integer,
                                           ByVal EmployeeID As String,
                                           ByVal PayCodeKey As Integer,
                                           ByVal PayCodeID As String,
                                           ByVal FiscalYearEnd As Integer,
                                           ByVal ReturnSingleRow As Boolean,
                                           ByVal buttons As System.Windows.Forms.MessageBoxButtons,
                                           ByVal TestingInactive As Boolean) As DataView

        ' Commands(2) declares three slots, indices 0 to 2, one for each lookup parameter.
        Dim Commands(2) As SqlParameter
        Dim ds As DataSet
        Dim drWage As DataRow
        Try
            Commands(0) = New SqlParameter("@EmployeeKey", EmployeeKey)
            Commands(1) = New SqlParameter("@PayCodeKey", PayCodeKey)
            Commands(2) = New SqlParameter("@FiscalYearEnd", FiscalYearEnd)
            ds = GetDataSet(Procedures.LookUp.PayCodeFiscalYear.ToString, Commands)
            ' An empty first table means no record exists for the requested year, so the copy path
            ' is considered.
            If ds.Tables(0).Rows.Count = 0 Then
                ' Callers that only test for an inactive record get Nothing straight away, before
                ' any prompt is shown.
                If TestingInactive Then Return Nothing
                ' The prompt appears only when the procedure returns a second table with exactly
                ' one row, which becomes the wage record to copy; any other shape falls through to
                ' Return Nothing.
                If ds.Tables.Count = 2 AndAlso
                   ds.Tables(1).Rows.Count = 1 Then
                    drWage = ds.Tables(1).Rows(0)
                    ' Blank IDs are filled in by key lookups, only so the message text can name
                    ' the employee and pay code.
                    If EmployeeID = "" Then EmployeeID = EVDEREL.EVDERELStrings.StringValue(GetDataRow(Procedures.LookUp.Employee.ToString, "@Key", EmployeeKey), Fields.EmployeeID.ToString)
                    If PayCodeID = "" Then
                        ' A zero PayCodeKey is first taken from the returned data set, so the pay
                        ' code lookup below has a key to use.
                        If PayCodeKey = 0 Then PayCodeKey = EVDEREL.EVDERELNumbers.IntegerValue(ds, Fields.PayCodeKey.ToString)
                        PayCodeID = EVDEREL.EVDERELStrings.StringValue(GetDataRow(Procedures.LookUp.PayCode.ToString, "@Key", PayCodeKey), Fields.PayCodeID.ToString)
                    End If
                    ' The caller's buttons choose which answers are possible. Cancel raises
                    ' ProcessCanceledError to stop the caller's whole process, Yes copies, and any
                    ' other answer returns Nothing.
                    Select Case Windows.Forms.MessageBox.Show("Employee " & EmployeeID & ", Pay Code " & PayCodeID & ", for Fiscal Year End " & FiscalYearEnd.ToString & ", was not found. Do you want to copy " & drWage.Item(Fields.Description.ToString).ToString & "?", SystemSettings.ApplicationTitle, buttons, Windows.Forms.MessageBoxIcon.Question)
                        Case Windows.Forms.DialogResult.Cancel
                            Throw New ProcessCanceledError("Process cancelled", ProcessCanceledError.ProcessCanceledExceptions.UserCanceled)
                        Case Windows.Forms.DialogResult.Yes
                            ' The copy is keyed by the source row's EmployeeWageKey, so the
                            ' three-slot array is reused with new parameters.
                            Commands(0) = New SqlParameter("@EmployeeWageKey", drWage.Item(Fields.EmployeeWageKey.ToString).ToString)
                            Commands(1) = New SqlParameter("@FiscalYearEnd", FiscalYearEnd)
                            Commands(2) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                            ' With ReturnSingleRow the copy procedure's own result is returned;
                            ' otherwise the copy runs and then every wage for the employee and
                            ' year is searched and returned.
                            If ReturnSingleRow Then
                                Return GetDataView(Procedures.Process.EmployeeWagesCopyYearly.ToString, Commands)
                            Else
                                ExecuteStoredProcedure(Procedures.Process.EmployeeWagesCopyYearly.ToString, Commands)
                                ' The search takes two parameters, so the array is shrunk to two
                                ' slots; without this the stale third parameter would also be
                                ' sent.
                                ReDim Commands(1)
                                Commands(0) = New SqlParameter("@EmployeeKey", EmployeeKey)
                                Commands(1) = New SqlParameter("@FiscalYearEnd", FiscalYearEnd)
                                Return GetDataView(Procedures.Search.EmployeeWage.ToString, Commands)
                            End If
                        Case Else
                            drWage = Nothing
                    End Select
                End If
            Else
                If ReturnSingleRow Then Return New DataView(ds.Tables(0))
            End If
        Catch ex As Exception
            ' Rethrowing keeps the original exception, so ProcessCanceledError reaches the caller
            ' unchanged.
            Throw
        End Try
        Return Nothing

    End Function

    ''' <summary>
    ''' Gives a row's WeekDaysKey cell a weekday drop-down built for the week of that row's date.
    ''' Drop-downs are cached in the grid's DropDownCollection under "D" plus the date cell's
    ''' displayed text, so rows with the same date share one list.
    ''' </summary>
    Public Sub SetTimecardWeekdayDropdown(ByRef suGrid1 As SasControls.SuGrid, ByRef GridRow As UltraGridRow)

        Dim strKey As String
        Dim WeekDropDown As SasControls.suGridDropDown
        Dim dvWeekDays As DataView
        Dim ds As dsWeekDays
        Try
            With GridRow
                ' Rows without a valid date keep whatever value list their WeekDaysKey cell
                ' already has.
                If EVDEREL.EVDERELDates.IsDate(.Cells(Fields.Date.ToString).Value) Then
                    strKey = "D" & .Cells(Fields.Date.ToString).Text
                    WeekDropDown = suGrid1.DropDownCollection(strKey)
                    If IsNothing(WeekDropDown) Then
                        dvWeekDays = Nothing
                        ' The grid's ValidationInformation is reused when it already is a
                        ' dsWeekDays; otherwise a new dsWeekDays is created for each date not yet
                        ' cached.
                        If TypeOf (suGrid1.ValidationInformation) Is dsWeekDays Then
                            dvWeekDays = CType(suGrid1.ValidationInformation, dsWeekDays).WeekDataView(.Cells(Fields.Date.ToString).Value)
                        Else
                            ds = New dsWeekDays
                            dvWeekDays = ds.WeekDataView(.Cells(Fields.Date.ToString).Value)
                        End If
                        WeekDropDown = suGrid1.DropDownControl(Nothing, 0, _
                                                  Fields.WeekDaysKey.ToString, _
                                                  Fields.WeekDaysKey.ToString, 5, _
                                                  dvWeekDays, strKey, True, _
                                                  "Weekday")
                        ' Storing the new drop-down means later rows with the same date skip the
                        ' build.
                        suGrid1.DropDownCollection(strKey) = WeekDropDown
                    End If
                    .Cells(Fields.WeekDaysKey.ToString).ValueList = WeekDropDown
                End If
            End With
        Catch ex As Exception
            ' Errors are logged and not raised, so a failed drop-down build does not interrupt
            ' grid editing.
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

#End Region

#Region " Private & Protected Functions "

    ''' <summary>
    ''' For the EmployeeWagesSS form, checks each row's Social Security Number against the employee
    ''' lookup by federal ID and fills in EmployeeKey when found. The flag starts True and is
    ''' cleared by any unmatched row, so True means every row matched. All other forms go to the
    ''' base class.
    ''' </summary>
    Protected Overrides Function ValidateEntityCells(ByVal suGrid1 As SasControls.SuGrid) As Boolean

        Dim bolInvalidDataEntered As Boolean
        Dim dr As DataRow
        Dim Row As UltraGridRow

        Dim bolDoValidate As Boolean
        ' DoValidate is switched off while the loop writes keys and updates rows, and the Finally
        ' block turns it back on only if it was on before.
        bolDoValidate = suGrid1.DoValidate

        bolInvalidDataEntered = True
        Try
            ' Without an owning form there is no form name to match, so the base rules apply.
            If suGrid1.SasForm Is Nothing Then Return MyBase.ValidateEntityCells(suGrid1)
            Select Case suGrid1.SasForm.Name
                Case Forms.EmployeeWagesSS.ToString
                    suGrid1.DoValidate = False
                    For Each Row In suGrid1.Rows
                        dr = GetDataRow(Procedures.LookUp.Employee.ToString, "@" & Fields.FederalID.ToString, Row.Cells(Fields.SocialSecurityNumber.ToString).Text)
                        If dr Is Nothing Then
                            suGrid1.ValidationChange(Row, Fields.SocialSecurityNumber.ToString, "Invalid Data", ValidationCodes.WarningIcon)
                            suGrid1.ValidationChange(Row, Fields.EmployeeKey.ToString, "Invalid Data", ValidationCodes.WarningIcon)
                            bolInvalidDataEntered = False
                        Else
                            ' The key from the lookup row is written into the grid row before it
                            ' is marked successful.
                            Row.Cells(Fields.EmployeeKey.ToString).Value = dr.Item(Fields.EmployeeKey.ToString)
                            suGrid1.ValidationChange(Row, Fields.EmployeeKey.ToString, "", ValidationCodes.SuccessfulIcon)
                            ' Name mismatches only add an information icon and leave the result
                            ' flag unchanged; with Option Compare Text a difference only in letter
                            ' case does not count.
                            If EVDEREL.EVDERELStrings.StringValue(dr, Fields.LastName.ToString) <> Row.Cells(Fields.LastName.ToString).Text Then
                                suGrid1.ValidationChange(Row, Fields.LastName.ToString, "Last Name doesn't match for this Social Security Number.", ValidationCodes.InformationIcon)
                            End If
                            If EVDEREL.EVDERELStrings.StringValue(dr, Fields.FirstName.ToString) <> Row.Cells(Fields.FirstName.ToString).Text Then
                                suGrid1.ValidationChange(Row, Fields.FirstName.ToString, "First Name doesn't match for this Social Security Number.", ValidationCodes.InformationIcon)
                            End If
                            ' Commits the written EmployeeKey to the row's data source.
                            Row.Update()
                        End If
                    Next
                Case Else
                    Return MyBase.ValidateEntityCells(suGrid1)
            End Select
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            If bolDoValidate Then suGrid1.DoValidate = True
        End Try

        Return bolInvalidDataEntered

    End Function

    ''' <summary>
    ''' For EmployeeBankDeposits, runs the base validation first. If it fails and the grid shows the
    ''' EmployeeBankSelectByEmployee table, the result of validating the EmployeeKey cell is
    ''' returned instead. Other forms go to the base class at the end, as do cases where an
    ''' exception is logged.
    ''' </summary>
    Protected Overrides Function ValidateEntityCells(ByVal suGrid1 As SasControls.SuGrid, _
                ByVal Row As UltraGridRow, _
                ByVal bolValidateEmployeeID As Boolean, ByVal bolValidateEntityID As Boolean, _
                ByVal bolValidateFederalID As Boolean, ByVal bolSocialSecurityNumber As Boolean, _
                ByVal bolValidateLegalBusinessName As Boolean, ByVal bolLastFirst As Boolean, _
                ByRef bolDataIsValid As Boolean) As Boolean

        Dim bolSuccess As Boolean

        Try
            Select Case suGrid1.SasForm.Name

                Case Forms.EmployeeBankDeposits.ToString
                    bolSuccess = MyBase.ValidateEntityCells(suGrid1, Row, bolValidateEmployeeID, bolValidateEntityID, bolValidateFederalID, _
                                                            bolSocialSecurityNumber, bolValidateLegalBusinessName, bolLastFirst, bolDataIsValid)
                    If Not bolSuccess AndAlso suGrid1.DataView IsNot Nothing AndAlso suGrid1.DataView.Table.TableName = Procedures.Select.EmployeeBankSelectByEmployee.ToString Then
                        ' On the per-employee bank grid, a valid EmployeeKey is enough for this
                        ' result even when the base checks fail.
                        Return ValidateControl(suGrid1, Row.Cells(Fields.EmployeeKey.ToString))
                    End If
                    Return bolSuccess

            End Select
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

        Return MyBase.ValidateEntityCells(suGrid1, Row, bolValidateEmployeeID, bolValidateEntityID, bolValidateFederalID, _
                                          bolSocialSecurityNumber, bolValidateLegalBusinessName, bolLastFirst, bolDataIsValid)

    End Function

    ''' <summary>
    ''' For grids owned by the EmployeeDepartment form, the result comes from the lookup validation
    ''' of the ClientLocationCodeKey cell; other owners, and any logged error, go to the base class.
    ''' </summary>
    Protected Overrides Function ValidateEntityCells(ByVal suGrid1 As SasControls.SuGrid, ByVal Row As UltraGridRow) As Boolean

        Try
            Select Case suGrid1.OwnerName
                Case SU.Forms.EmployeeDepartment.ToString
                    Return ValidateControlLookup(suGrid1, Row.Cells(SU.Fields.ClientLocationCodeKey.ToString), True)
            End Select
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

        Return MyBase.ValidateEntityCells(suGrid1, Row)

    End Function

    ''' <summary>
    ''' Changes which columns a drop-down shows, chosen by the table name of its search view;
    ''' drop-downs without a search view are left untouched.
    ''' </summary>
    Friend Overrides Sub SetControlProperties(ByRef suGridDropDown1 As suGridDropDown)

        Try
            If suGridDropDown1.SearchDataView Is Nothing Then Exit Sub
            Select Case suGridDropDown1.SearchDataView.Table.TableName
                ' ReportColumnDetail lists only hide their key and FieldID columns; the base
                ' properties are not applied to them.
                Case Procedures.Search.ReportColumnDetail.ToString
                    suGridDropDown1.ColumnHide(Fields.ReportColumnKey.ToString, True)
                    suGridDropDown1.ColumnHide("FieldID", True)
                ' ReportColumnSorted lists get hidden columns and renamed headers only on the
                ' ReportColumn form and only for the three listed drop-down keys; every other
                ' combination gets the base properties.
                Case Procedures.Search.ReportColumnSorted.ToString
                    Select Case suGridDropDown1.DropDownKey
                        Case Fields.ReportColumnSortedKey.ToString, Fields.ReportColumnDetailKey.ToString, Fields.ReportDefinitionDetailKey.ToString
                            Select Case suGridDropDown1.SasForm.Name
                                Case Forms.ReportColumn.ToString
                                    suGridDropDown1.ColumnHide(Fields.ReportAlias.ToString, True)
                                    suGridDropDown1.ColumnHide(Fields.ReportColumnParentKey.ToString, True)
                                    suGridDropDown1.ColumnHide(Fields.ReportColumnSortKey.ToString, True)
                                    suGridDropDown1.ColumnHeader(Fields.ReportColumnDetailID.ToString, "Report Column Code")
                                    suGridDropDown1.ColumnHeader(Fields.ReportColumnDescription.ToString, "Report Column Description")

                                Case Else
                                    MyBase.SetControlProperties(suGridDropDown1)

                            End Select
                        Case Else
                            MyBase.SetControlProperties(suGridDropDown1)
                    End Select
                Case Else
                    MyBase.SetControlProperties(suGridDropDown1)
            End Select
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Handles pay code cells on the two timecard import forms and the copy pay code wage form by
    ''' giving each row a cached pay code drop-down and returning True to mark the refresh as done.
    ''' Other columns or forms, and any logged error, go to the base refresh.
    ''' </summary>
    Protected Overrides Function DropDownDataViewRefresh(ByVal suGrid1 As SasControls.SuGrid, ByVal suGridCell As UltraWinGrid.UltraGridCell, ByVal SearchDataView As System.Data.DataView, ByVal SearchColumnFilters As NortaNix.ColumnFilter(), ByVal SearchColumnSorts As NortaNix.ColumnSort()) As Boolean
        Dim dd As suGridDropDown
        Dim strKey As String
        Try
            Select Case suGridCell.Column.Key

                Case Fields.PayCodeKey.ToString
                    Select Case suGrid1.SasForm.Name
                        Case SU.Forms.ImportTimecards2.ToString, _
                             SU.Forms.CopyPayCodeWage.ToString, _
                             SU.Forms.ImportTimecards.ToString
                            With suGridCell.Row
                                ' The cache key depends on the employee: employee key 42 gives
                                ' "E-42", while a zero or blank employee gives the shared key
                                ' "PayCode".
                                strKey = "PayCode"
                                If EVDEREL.EVDERELNumbers.IntegerValue(.Cells(Fields.EmployeeKey.ToString).Value) > 0 Then
                                    strKey = "E-" & .Cells(Fields.EmployeeKey.ToString).Value.ToString
                                End If
                                dd = suGrid1.DropDownCollection(strKey)
                                If IsNothing(dd) Then
                                    dd = suGrid1.DropDownControl(Nothing, 0, Fields.PayCodeKey.ToString, _
                                                                         Fields.PayCodeID.ToString, 12, SearchDataView, _
                                                                         strKey, True, _
                                                                         Fields.PayCodeDescription.ToString)
                                    suGrid1.DropDownCollection(strKey) = dd
                                Else
                                    ' A cached drop-down is given the new search view so its list
                                    ' reflects the current search.
                                    dd.SearchDataView = SearchDataView
                                End If
                                ' Rows flagged as the employee's own pay codes sort first
                                ' (EmployeePayCode descending), then by display text A to Z.
                                dd.SortGrid(New ColumnSort("EmployeePayCode", UltraWinGrid.SortIndicator.Descending), _
                                            New ColumnSort(dd.TextFieldName.ToString, UltraWinGrid.SortIndicator.Ascending))
                                .Cells(Fields.PayCodeKey.ToString).ValueList = dd
                            End With
                            Return True
                    End Select
            End Select
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return MyBase.DropDownDataViewRefresh(suGrid1, suGridCell, SearchDataView, SearchColumnFilters, SearchColumnSorts)
    End Function

#End Region

End Class
