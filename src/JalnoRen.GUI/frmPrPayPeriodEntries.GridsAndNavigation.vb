Option Compare Text

Imports JalnoRen.Business
Imports JalnoRen.SasControls
Imports SasBaseClasses
Imports NortaNix
Imports EVDEREL
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Reflection

Partial Public Class frmPrPayPeriodEntries
    Inherits frmPrMaint


    ''' <summary>
    ''' One data view from the grid entry account column feeds the detail grid dropdown and the
    ''' checking account combo, so all three offer the same list.
    ''' </summary>
    Protected Overrides Sub SearchMaintenanceScreens(ByVal suGrid1 As SuGrid, ByRef dr As DataRow, ByVal cell As Infragistics.Win.UltraWinGrid.UltraGridCell)
        Dim dv As DataView
        Try
            MyBase.SearchMaintenanceScreens(suGrid1, dr, cell)


            Select Case cell.Column.Key
                Case SU.Fields.AccountKey.ToString
                    dv = grdGridEntry.ColumnDataViewGet(cell.Column.Key)
                    grdDetail.DropDownDataViewRefresh(SU.Fields.AccountKey.ToString, 0, dv)
                    txtCheckingAccountKey.SearchDataView = dv
                Case SU.Fields.PayrollPayCodeKey.ToString
                    ' Both grids are refreshed with the same pay code search view.
                    dv = BusLayer.GetDataView(SU.Procedures.Search.spprPayCodesSearch.ToString)
                    grdDetail.DropDownDataViewRefresh(SU.Fields.PayrollPayCodeKey.ToString, 0, dv)
                    grdGridEntry.DropDownDataViewRefresh(SU.Fields.PayrollPayCodeKey.ToString, 0, dv)
            End Select
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Protected Overrides Sub MainGridSearchSelected(ByVal e As GridEventArgs)
        'Fired after the user clicks on the Select button in the Search Results field
        'then clicks OK.  Maint uses this method to set the primary key of the search
        '(and most recent datarow) as the datacontrol primarykey value.  This also fires
        'the AfterDataLoad event that populates form controls.
        'Datacontrol also builds the datagroup of the primarykey value.
        Try
            Dim iPrevKey As Long = 0
            Dim prevDataIsChanged As Boolean

            '<<Do not add code above this line except in special circumstances.  
            'It will interrupt the maint save process.>>

            'How prior save will behave depends on whether the user clicked on the current row
            'or selected a new row instead.  See maint search code and frmScAcsSecurity for examples.
            'If maint is not going to save, put code for that below in the if...end if block.
            If grdDetail.PrimaryKeyFieldName <> 0 Then iPrevKey = LongValue(e.Row.Cells(grdDetail.PrimaryKeyFieldName.ToString).Value)

            'Save prev data if necessary
            prevDataIsChanged = dcMainDataControl.DataIsChanged

            'In the case of save cancelled, put code here before "Exit Sub".
            If MaintSave(True, True) = Windows.Forms.DialogResult.Cancel Then
                '<<do not add code after this line except in special circumstances>>
                If dcMainDataControl.DataGroup = dcMainDataControl.MainDataGroup Then
                    dcMainDataControl.PreviousControl.ControlFocus()
                End If
                Exit Sub
            End If

            ' A key above 0 means an existing row was chosen. Otherwise a new record is started.
            If iPrevKey > 0 Then
                ' The employee and pay code entries are cleared before the chosen row is loaded.
                txtEmployeeKey.NewData()
                txtPayCodeKey.NewData()
                ' set datagroup to main datagroup so that we can open any row in maint
                dcMainDataControl.DataGroup = dcMainDataControl.MainDataGroup
                dcMainDataControl.DataFind(iPrevKey)
                'Fix scroll bar position if necessary for main grid.
                grdDetail.DisplayLayout.RowScrollRegions(0).ScrollRowIntoView(e.Row)
            Else
                dcMainDataControl.DataNew()
            End If
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Private Sub EmployeeTotals()
        'Declare necessary variables.
        Dim decTotalUnits As Decimal
        Dim decTotalDollars As Decimal

        Try
            Select Case dcMainDataControl.DataGroup
                Case DataGroups.GridEntry.ToString
                    If grdGridEntry.ActiveRow Is Nothing OrElse
                       grdGridEntry.ActiveRow.Cells(SU.Fields.EmployeeKey.ToString).Value Is DBNull.Value Then
                        ' Both totals are still 0 here, so the panels show zeros when no employee
                        ' is selected.
                        EmployeeTotals(decTotalUnits, decTotalDollars)
                    Else
                        ' EmployeeKey is numeric, so the value goes into the filter expression
                        ' unquoted. The totals cover every grid row for the active row's employee.
                        Dim sFilter As String = SU.Fields.EmployeeKey.ToString + " = " + grdGridEntry.ActiveRow.Cells(SU.Fields.EmployeeKey.ToString).Value.ToString
                        decTotalUnits = EVDERELData.DataTableTotal(grdGridEntry.DataView.Table, sFilter, SU.Fields.Units.ToString)
                        decTotalDollars = EVDERELData.DataTableTotal(grdGridEntry.DataView.Table, sFilter, SU.Fields.Dollars.ToString)
                        EmployeeTotals(decTotalUnits, decTotalDollars)
                    End If

                Case DataGroups.MainEntry.ToString
                    If _EmployeeKey = 0 Then
                        EmployeeTotals(0.0,0.0)
                    Else
                        'Update totals for employee
                        Dim decTotalOtherUnits As Decimal
                        Dim decTotalOtherDollars As Decimal
                        ' The entry being edited is left out of the stored totals, and the text
                        ' box values are added instead, so unsaved edits count exactly once. For
                        ' example, stored entries of 8 and 16 units plus 4 in txtUnits give 28.
                        Dim sFilter As String = SU.Fields.EmployeeKey.ToString + " = " + _EmployeeKey.ToString + " And Not " + SU.Fields.PayPeriodEntryKey.ToString + " = " + dcMainDataControl.PrimaryKey.ToString
                        decTotalOtherUnits = EVDERELData.DataTableTotal(dcMainDataControl.SearchDataView.Table, sFilter, SU.Fields.Units.ToString)
                        decTotalOtherDollars = EVDERELData.DataTableTotal(dcMainDataControl.SearchDataView.Table, sFilter, SU.Fields.Dollars.ToString)
                        decTotalUnits = decTotalOtherUnits + txtUnits.TextBoxValue
                        decTotalDollars = decTotalOtherDollars + txtDollars.TextBoxValue
                        EmployeeTotals(decTotalUnits, decTotalDollars)
                    End If
            End Select


        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Private Sub EmployeeTotals(ByVal TotalUnits As Decimal, ByVal TotalDollars As Decimal)
        ' Panels 1 and 2 hold the totals, and panels 3 and 4 are passed to the leave balance
        ' routines. The format shows two to four decimals, so 1234.5 shows as 1,234.50 and
        ' 1234.5678 as 1,234.5678.
        sbTotals.Panels(1).Text = "Total Units: " + TotalUnits.ToString("###,##0.00##")
        sbTotals.Panels(2).Text = "Total Dollars: " + TotalDollars.ToString("###,##0.00##")
    End Sub

    ''' <summary>
    ''' Leave balances are refreshed on row change only. Cell validation refreshes totals and
    ''' references but not leave balances.
    ''' </summary>
    Private Sub grdGridEntry_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGridEntry.AfterRowActivate
        EmployeeTotals()
        LeaveBalances()
        GridReferences()
    End Sub

    Private Sub grdGridEntry_CellValidated(ByVal Sender As Object, ByVal e As GridEventArgs) Handles grdGridEntry.CellValidated
        EmployeeTotals()
        GridReferences()
    End Sub

    Private Sub GridReferences()
        'This function updates the screen and caption
        'references for employee name, employee number, division accountid, and gl number.
        'Get employee name and update status bar
        Dim dr As DataRow = GridDropDownReference(grdGridEntry, SU.Fields.EmployeeKey)
        sbRefs.Panels(RefsPanels.EmployeeName.ToString).Text = "Employee Name: " +
                                                               StringValue(dr, SU.Fields.FirstName.ToString) + " " +
                                                               StringValue(dr, SU.Fields.LastName.ToString)
        dr = GridDropDownReference(grdGridEntry, SU.Fields.PayrollPayCodeKey)
        Dim s As String = StringValue(dr, SU.Fields.PayrollPayCodeDescription.ToString)
        ' If the pay code has no description, the pay code itself is shown.
        If s = "" Then s = StringValue(dr, SU.Fields.PayCode.ToString)
        sbRefs.Panels(RefsPanels.PayCodeDescription.ToString).Text = "Pay Code Description: " + s
    End Sub

    ''' <summary>
    ''' Returns Nothing when there is no active row, when the column's value list is not a
    ''' suGridDropDown, or when the lookup throws.
    ''' </summary>
    Private Function GridDropDownReference(ByVal grd As SuGrid, ByVal ColumnKey As SU.Fields) As DataRow
        'Returns the datarow of a suGridDropdown for the active row and passed column key
        Try
            If Not grd.ActiveRow Is Nothing AndAlso
                TypeOf grdGridEntry.ActiveRow.Cells(ColumnKey.ToString).ValueListResolved Is suGridDropDown Then
                Dim dd As suGridDropDown = grdGridEntry.ActiveRow.Cells(ColumnKey.ToString).ValueListResolved
                Return dd.SelectedDataRow(grdGridEntry.ActiveRow.Cells(ColumnKey.ToString).Value)
            End If
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    Private Sub chkSelectedGroupBy_GroupByCheckBoxClicked(sender As System.Object, e As JalnoRen.SasControls.GroupByCheckBoxEventArgs) Handles chkSelectedGroupBy.GroupByCheckBoxClicked
        'checks or unchecks all rows in group when the user checks the checkbox in the group row
        grdXref.SelectUnselectAll(e.GroupByRow, e.CheckState = CheckState.Checked)
    End Sub

    Private Sub grdXref_BeforeEnterEditMode(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles grdXref.BeforeEnterEditMode
        ' The IsSelected checkbox can only be edited on rows whose ColumnCode is
        ' PayPeriodDistributionID or GroupSequence. Editing is cancelled on every other row.
        If grdXref.ActiveCell.Column.Key = SU.Fields.IsSelected.ToString Then
            Dim intColCode As Integer = IntegerValue(grdXref.ActiveRow.Cells(SU.Fields.ColumnCode.ToString).Value)
            Select Case intColCode
                Case SU.PayPeriodGLColumns.PayPeriodDistributionID,
                        SU.PayPeriodGLColumns.GroupSequence
                    'Do nothing
                Case Else
                    e.Cancel = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' This runs both on row activation and after each cell validation, so the chart of account
    ''' description follows edits.
    ''' </summary>
    Private Sub grdExpenseAccounts_AfterRowActivate(sender As System.Object, e As System.EventArgs) Handles grdExpenseAccounts.AfterRowActivate, grdExpenseAccounts.CellValidated
        'Update the status bar with the coa description.
        sbTotals.Panels(TotalsPanels.COA.ToString).Text = "Chart of Account Description: " +
                    grdExpenseAccounts.ValidationMessage(grdExpenseAccounts.ActiveRow.Cells(SU.Fields.ChartOfAccountNumber.ToString))
    End Sub

    ''' <summary>
    ''' The ExpenseSelected and DistributionE columns are mutually exclusive. Clicking either header
    ''' makes that column editable and disables the other. Tag holds the key of the column now in
    ''' use. Clicks on other headers change nothing.
    ''' </summary>
    Private Sub grdExpenseAccounts_Click(sender As System.Object, e As System.EventArgs) Handles grdExpenseAccounts.Click
        Dim element As Infragistics.Win.UIElement = grdExpenseAccounts.GetUIElement()
        If Not element Is Nothing AndAlso
            Not element.SelectableItem Is Nothing AndAlso
            TypeOf element.SelectableItem Is Infragistics.Win.UltraWinGrid.ColumnHeader Then
            'A column header was clicked.
            Dim ch As Infragistics.Win.UltraWinGrid.ColumnHeader = element.SelectableItem
            With grdExpenseAccounts
                Select Case ch.Column.Key
                    Case SU.Fields.ExpenseSelected.ToString
                        .DisplayLayout.Bands(0).Columns(SU.Fields.DistributionE.ToString).Header.Enabled = False
                        .ColumnCellActivation(SU.Fields.DistributionE.ToString, Infragistics.Win.UltraWinGrid.Activation.Disabled)
                        .DisplayLayout.Bands(0).Columns(SU.Fields.ExpenseSelected.ToString).Header.Enabled = True
                        .ColumnCellActivation(SU.Fields.ExpenseSelected.ToString, Infragistics.Win.UltraWinGrid.Activation.AllowEdit)
                        .Tag = SU.Fields.ExpenseSelected.ToString
                    Case SU.Fields.DistributionE.ToString
                        .DisplayLayout.Bands(0).Columns(SU.Fields.ExpenseSelected.ToString).Header.Enabled = False
                        .ColumnCellActivation(SU.Fields.ExpenseSelected.ToString, Infragistics.Win.UltraWinGrid.Activation.Disabled)
                        .DisplayLayout.Bands(0).Columns(SU.Fields.DistributionE.ToString).Header.Enabled = True
                        .ColumnCellActivation(SU.Fields.DistributionE.ToString, Infragistics.Win.UltraWinGrid.Activation.AllowEdit)
                        .Tag = SU.Fields.DistributionE.ToString
                End Select
            End With
        End If
    End Sub

    Protected Overrides Sub PrintGrid()
        ' The individual entry tab prints the detail, expense account and cross-reference grids
        ' together. Any other tab prints only the grid entry.
        If tcPayPeriodEntries.ActiveTab.Key = tpIndividualEntry.Tab.Key Then
            PrintGrid(grdDetail, grdExpenseAccounts, grdXref)
        Else
            PrintGrid(grdGridEntry)
        End If
    End Sub

    Protected Overrides Sub Navigation(ByVal ToolKey As String, ByVal MainGrid As SuGrid, ByVal UltraCombo As Infragistics.Win.UltraWinGrid.UltraCombo, ByVal DataControl As SuDataControl)
        'Pay period entries has two different data screens generated from the transaction tosses
        'and selection screens.  In order to handle this navigation has been replaced.
        If ToolKey = Tools.New.ToString Or ToolKey = Tools.Filter.ToString Then
            MyBase.Navigation(ToolKey, MainGrid, UltraCombo, DataControl)
            Exit Sub
        End If

        Try
            ' Pending window messages are processed before the data group is checked and the save
            ' is attempted.
            Application.DoEvents()
            If dcMainDataControl.DataGroup = DataGroups.MainEntry.ToString Then
                grdDetail.Visible = False
                ' A cancelled save stops navigation, so unsaved changes are never discarded by
                ' moving.
                If MaintSave(True, True) = DialogResult.Cancel Then Exit Sub
                'Process detail screen
                'Get dataview sorted by Employee & Pay Code
                Dim dv As New DataView(dcMainDataControl.EditDataSet.Tables(0))
                'Make sure data was found based on original search criteria.
                If dv.Count = 0 Then Exit Sub
                'Make sure all new records aren't lost.
                Dim iPrimaryKey As Integer = IntegerValue(dcMainDataControl.PrimaryKey)
                ' A new record has key 0, which the loops below can never match, so the tool key
                ' is first passed through ToolKeyNavigation.
                If iPrimaryKey = 0 Then
                    ToolKey = ToolKeyNavigation(ToolKey)
                End If
                'Set the dv - let's not sort by a SU field... it's just not safe.
                dv.Sort = "EmployeeID,PayCodeID,StartDate,EndDate,PayPeriodEntryKey"

                'Find previous or next key value in dataview.
                Select Case ToolKey
                    Case Tools.First.ToString
                        ' This cannot fail on an empty view because dv.Count was checked above.
                        iPrimaryKey = IntegerValue(dv(0).Row, SU.Fields.PayPeriodEntryKey.ToString)
                    Case Tools.Last.ToString
                        iPrimaryKey = IntegerValue(dv(dv.Count - 1).Row, SU.Fields.PayPeriodEntryKey.ToString)
                    Case Tools.Next.ToString
                        'Limit to current employee
                        dv.RowFilter = "EmployeeID >='" + Replace(_EmployeeID, "'", "''") + "'"
                        ' Rows are taken in the sort order above. If the current key matches at
                        ' position i, the next entry is position i+1. If it never matches before
                        ' the last row, the last row is used, so Next on the last entry stays
                        ' there.
                        For icount As Integer = 0 To dv.Count - 1
                            If icount = dv.Count - 1 Then
                                iPrimaryKey = IntegerValue(dv(icount).Row, SU.Fields.PayPeriodEntryKey.ToString)
                                Exit For
                            Else
                                If IntegerValue(dv(icount).Row, SU.Fields.PayPeriodEntryKey.ToString) = iPrimaryKey Then
                                    iPrimaryKey = IntegerValue(dv(icount + 1).Row, SU.Fields.PayPeriodEntryKey.ToString)
                                    Exit For
                                End If
                            End If
                        Next
                    Case Tools.Previous.ToString
                        'Limit to current employee
                        dv.RowFilter = "EmployeeID <='" + Replace(_EmployeeID, "'", "''") + "'"
                        ' This mirrors the Next loop. It walks backward and falls back to the
                        ' first row of the filtered view, so Previous on the first entry stays
                        ' there.
                        For icount As Integer = dv.Count - 1 To 0 Step -1
                            If icount = 0 Then
                                iPrimaryKey = IntegerValue(dv(icount).Row, SU.Fields.PayPeriodEntryKey.ToString)
                                Exit For
                            Else
                                If IntegerValue(dv(icount).Row, SU.Fields.PayPeriodEntryKey.ToString) = iPrimaryKey Then
                                    iPrimaryKey = IntegerValue(dv(icount - 1).Row, SU.Fields.PayPeriodEntryKey.ToString)
                                    Exit For
                                End If
                            End If
                        Next
                End Select

                'Find row based group and primary key
                dcMainDataControl.DataNew()
                ' If the filtered view is empty, neither loop runs and iPrimaryKey keeps the
                ' current key, so the current entry is reloaded.
                dcMainDataControl.DataFind(iPrimaryKey)
            Else
                'finally - let's fix the issue on the grid if they're clicking the left
                'and the grid is actually at the very top.  Arrows will improve the usability too.
                With grdGridEntry
                    If .ActiveRow Is Nothing Then .ActiveRow = .Rows(0)

                    ' The add row sits after the last data row. Previous steps back into the data,
                    ' and Next has nowhere to go.
                    If .ActiveRow.IsAddRow Then
                        If ToolKey = Tools.Previous.ToString Then
                            .PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.PrevRowInGrid)
                            Exit Sub
                        ElseIf ToolKey = Tools.Next.ToString Then
                            Exit Sub
                        End If
                    End If

                    'Determine if any rows exist
                    If .Rows.Count = 0 Then Exit Sub
                    Select Case ToolKey
                        Case Tools.First.ToString
                            .ActiveRow = .Rows(0)
                        Case Tools.Last.ToString
                            .ActiveRow = .Rows(.Rows.Count - 1)
                        Case Tools.Next.ToString
                            ' The index checks keep Next on the last row and Previous on the first
                            ' row from moving.
                            If .ActiveRow.Index <> .Rows.Count - 1 Then .PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.NextRowInGrid)
                        Case Tools.Previous.ToString
                            If .ActiveRow.Index <> 0 Then .PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.PrevRowInGrid)
                    End Select
                End With
            End If
        Catch ex As Exception
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when at least one saved preference row exists. Each row sets Repeat on the
    ''' control of that name and on the grid column of the same name.
    ''' </summary>
    Protected Overloads Overrides Function ScreenPreferencesSetupScreen(ByVal ParentControl As System.Windows.Forms.Control, ByVal suGrid1 As SuGrid, ByVal ColumnOffset As Integer, ByVal MaxRows As Integer, ByVal Header As Boolean) As Boolean
        'This function will interrogate the database for previously saved
        '"Repeat Last" values and populate any EVDEREL controls with the results.
        Try
            Dim lvalSet As DataSet
            Dim ldv As DataView
            Dim ctlX As Control
            Dim blnSuccess As Boolean = False
            'get count and check for existence of prefs
            lvalSet = BusLayer.GetDataSet(frmSuSetScreenPreferences.ProcedureSelect.ToString, ScreenPreferencesParameters(Header))
            ' Set default values from last time

            'Set ldv to data in the lvalSet
            ldv = New DataView()
            ldv.Table = lvalset.Tables(0)
            'if it exists...
            If ldv.Count > 0 Then
                'populate all the control and grid default values from the dataset.
                For Each drv As DataRowView In ldv
                    ctlX = GetControl(ParentControl, drv.Row(SU.Fields.ControlName.ToString).ToString)
                    ' Names that resolve to no control, or to a control without ISasControls, are
                    ' skipped.
                    If TypeOf ctlX Is Interfaces.ISasControls Then
                        Dim blnValue As Boolean = BooleanValue(drv.Row, SU.Fields.Repeat.ToString)
                        directcast(ctlX,Interfaces.ISasControls).Repeat = blnValue
                        grdGridEntry.Repeat(drv.Row(SU.Fields.ControlName.ToString).ToString) = blnvalue
                    End If
                Next
                blnSuccess = True
            End If
            Return blnSuccess
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod.Name)
            Return False
        End Try
    End Function

    Protected Overridable Overloads Sub LeaveBalances()
        ' The last date worked is the fallback. In main entry, the start date is used first, then
        ' the end date. In the grid, the active row's RecordDate is used, falling back to the same
        ' default.
        Dim ActivityDate As Date = mdatLastDateWorked
        If dcMainDataControl.DataGroup = DataGroups.MainEntry.ToString Then
            If txtStartDate.TextBoxText <> "" Then
                ActivityDate = txtStartDate.DateValue
            ElseIf txtEndDate.TextBoxText <> "" Then
                ActivityDate = txtEndDate.DateValue
            End If
        Else
            'GRID GROUP
            If Not grdGridEntry.ActiveRow Is Nothing Then
                ActivityDate = EVDERELDates.DateValue(grdGridEntry.ActiveRow.Cells(SU.Fields.RecordDate.ToString).Value, ActivityDate)
            End If
        End If
        ' The same panels 3 and 4 are passed to LeaveBalanceMessage in SetValidationInformation,
        ' so both write to the same part of the status bar.
        mintLeaveKey = MyBase.LeaveBalances(DataGroups.MainEntry.ToString, ActivityDate, txtEmployeeKey, txtPayCodeKey, txtUnits, grdGridEntry, sbTotals, 3, 4)
        If dcMainDataControl.DataGroup = DataGroups.MainEntry.ToString AndAlso mintLeaveKey > 0 Then
            'Adjust dollars, if necessary with negative accrual functions...
            If txtDollars.ValidCode = 13 Then txtDollars.ValidationChange()
        End If
    End Sub

    Public Overrides Sub SetValidationInformation(ByVal ValidationObject As Object)
        ' In the designer, no validation information is applied to the status bar.
        If DesignMode Then Exit Sub
        Try
            If TypeOf ValidationObject Is Array Then
                Dim o() As Object = ValidationObject
                ' Only a four-element array is handled: validation type, suggest accrual, balance
                ' message, prompt accrual. Any other shape is ignored without a message.
                If o.GetUpperBound(0) = 3 Then
                    Dim sValidationType As String = o(0).ToString
                    Dim blnSuggestAccrual As Boolean = o(1)
                    Dim sBalanceMessage As String = o(2).ToString
                    Dim blnPromptAccrual As Boolean = o(3)
                    LeaveBalanceMessage(sValidationType, sBalanceMessage, blnSuggestAccrual, blnPromptAccrual, sbTotals, 3, 4)
                End If
            End If
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

End Class
