' Sets up and runs the pay period entries form: load defaults, binding to one pay period batch,
' file import, save hooks and detail grid sorting. The Load handler wires control defaults and
' validation links. FormLoadedDataView then calls BatchSet, which reads the pay period row for
' BatchKey, binds the main and grid data groups, starts a new record and ends in GridSorts. Most
' overrides branch on dcMainDataControl.DataGroup and act only while the MainEntry group is
' active, so the current tab decides what new, cancel and save do. Edit state passes between
' overrides through fields such as mintEmployeeWageKey, mintLeaveKey and mlngLastSavedEntry, which
' SaveAdditional and GridSorts read later.
Option Compare Text

#Region " Imports "

Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.Business
Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls
Imports EVDEREL
Imports NortaNix
Imports System.Reflection
Imports Infragistics.Win.UltraWinToolbars

#End Region

Partial Public Class frmPrPayPeriodEntries
    Inherits frmPrMaint

#Region " Events "

    ''' <summary>
    ''' Every setup step before the first Catch shares one Try, so a failure in the customer or sys
    ''' table lookup skips the steps after it, including the expense split collapse, and is only
    ''' logged.
    ''' </summary>
    Private Sub frmPrPayPeriodEntries_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.DesignMode Then Return

        Try
            ' TopControl is the control that BatchSet focuses twice, so the employee key box takes
            ' focus after binding.
            TopControl = txtEmployeeKey

            grdDetail.GroupByInitialize("[caption]: [value]", True, True)
            ' The detail grid stays hidden until BatchSet has bound and sorted it and sets Visible
            ' back to True at its end.
            grdDetail.Visible = False

            'Set Date Defaults.
            DirectCast(txtPayCodeKey, SuControlParent).ValidationInformation = txtEmployeeKey 'Sets Required PayCode
            DirectCast(txtPayCodeKey, SuControlParent).RequiresAdditionalValidation = True

            ' Both dates default to today in MM/dd/yyyy form. AddNewAdditional resets the end date
            ' to today again, and EditAdditional sets it to the edited entry's start date.
            DirectCast(txtStartDate, SuControlParent).DefaultText = Today.ToString("MM/dd/yyyy")
            DirectCast(txtEndDate, SuControlParent).DefaultText = Today.ToString("MM/dd/yyyy")

            ' Both date controls get the same dictionary as validation information, so each can
            ' reach the other control through its field key.
            Dim htDates As New Dictionary(Of NortaNix.SU.Fields, SuControlParent)
            htDates.Add(NortaNix.SU.Fields.dte_Start, txtStartDate)
            htDates.Add(NortaNix.SU.Fields.dte_End, txtEndDate)
            DirectCast(txtStartDate, SuControlParent).ValidationInformation = htDates
            DirectCast(txtEndDate, SuControlParent).ValidationInformation = htDates

            'Set grid cross references.
            grdXref.GroupByInitialize("[value]", True, True)
            ' Group-by rows in the cross reference grid use chkSelectedGroupBy as their creation
            ' filter and cannot be selected themselves.
            grdXref.CreationFilter = chkSelectedGroupBy
            grdXref.DisplayLayout.Override.SelectTypeGroupByRow = Infragistics.Win.UltraWinGrid.SelectType.None
            grdXref.DontInitializeOnSave = True

            'Set fields that are required for expense accounts.
            grdExpenseAccounts.ValidationInformation = txtDollars
            ' The expense grid carries txtDollars as validation information, and the rate field
            ' name as a string in its Tag.
            grdExpenseAccounts.Tag = NortaNix.SU.Fields.txt_Rate.ToString
            grdExpenseAccounts.FixPosition(-1, tsExpenseAccounts.Top)

            dcGrids.BusLayer = BusLayer

            ' A band depth of 1 keeps the grid entry grid to its top band, with no child rows
            ' shown.
            grdGridEntry.DisplayLayout.MaxBandDepth = 1

            'Get the customer table for IXRATRO and Expense Accounts.
            Dim dr As DataRow = BusLayer.GetDataRow(NortaNix.SU.Procedures.[Select].sp_cor_Customer_Select.ToString, _
                                                    "@Key", _
                                                    NortaNix.SystemSettings.CustomerKey)
            ' Option Compare Text makes this comparison case-insensitive, as it does for the
            ' pay code type checks in EditAdditional. _IXRATRO becomes True only for an "IL"
            ' customer whose sys table row for this form is not checked. Otherwise it keeps
            ' its prior value.
            If EvderelStrings.StringValue(dr, NortaNix.SU.Fields.cde_State.ToString) = "IL" Then
                'Get the sys table for sas$. Don't display IXRATRO if this key is present.
                dr = BusLayer.GetDataRow(NortaNix.SU.Procedures.[Select].sp_sas_Sys_Table_Select.ToString, _
                                         "@FormKey", _
                                         SU.Forms.frmPrPayPeriodEntries)
                _IXRATRO = Not EvderelMisc.BooleanValue(dr, NortaNix.SU.Fields.sta_Checked.ToString)
            End If
            ' Panel 2 of the expense split is shown only when _IXRATRO is True. EditAdditional
            ' repeats this rule and also collapses the panel for Contract pay codes.
            splExpenseAccounts.Panel2Collapsed = Not _IXRATRO
            ' Without _IXRATRO, the Illinois EIS grid is detached from its data control as well
            ' as collapsed.
            If Not _IXRATRO Then grdIllinoisEIS.SuDataControl = Nothing

        Catch ex As Exception
            LogError(ex, MethodInfo.GetCurrentMethod.Name)
        End Try

        ' This toolbar tweak has its own Try so that a problem here cannot interrupt the setup
        ' above. Errors in this block are swallowed without logging.
        Try
            ' The IndexOf check skips the tweak when the toolbar has no Import tool, and the
            ' InstanceProps check avoids touching missing instance properties.
            If barMenu.Tools.IndexOf(Tools.Import.ToString) >= 0 Then
                If barMenu.Tools.Item(Tools.Import.ToString).InstanceProps IsNot Nothing Then _
                    barMenu.Tools.Item(Tools.Import.ToString).InstanceProps.IsFirstInGroup = True 'Have to add another for divider.
            End If
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Runs after the base form has loaded its data view. The detail grid's Tag is set to the
    ''' no-totals button name before BatchSet, so the first GridSorts hides Totals and sorts by
    ''' employee ID. The loaded flag is stored only after BatchSet finishes.
    ''' </summary>
    Protected Overloads Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        If Me.DesignMode Then Return

        grdDetail.Tag = tsbDisplayAllNoTotals.Name

        BatchSet()

        SetTabProperties(DataGroups.MainEntry, False)

        bolFormDataIsLoaded = FormDataIsLoaded

    End Sub

    ''' <summary>
    ''' Binds the form to the pay period named by BatchKey. The order is: read the batch row, scope
    ''' searches to the batch, bind panels and grids, reset grid initialization, refresh and start a
    ''' new record, apply screen preferences, sort, then show the detail grid. Any exception is
    ''' logged and the grid stays hidden.
    ''' </summary>
    Protected Overridable Sub BatchSet()
        Try

            BatchDataRow = BusLayer.GetDataRow(NortaNix.SU.Procedures.[Select].sp_pr_Pay_Period_Select.ToString, _
                                               "@Key", _
                                               BatchKey)
            ' The title shows the pay period description taken from the batch row.
            Me.Text = "Pay Period Entries - " & BatchDataRow(NortaNix.SU.Fields.idf_Pay_Period_Desc.ToString).ToString
            ' The last date worked and fiscal year end are cached from the batch row for use
            ' elsewhere in the form.
            mdatLastDateWorked = BatchDataRow(NortaNix.SU.Fields.idf_Last_Date_Worked.ToString)
            mintFiscalYearEnd = BatchDataRow(SU.Fields.idf_Fiscal_End_Date.ToString)

            ' Every search runs with @BatchKey, so lookups return only entries of this pay period.
            SearchParameters = New SqlParameter() {New SqlParameter("@BatchKey", BatchKey)}
            dcMainDataControl.BatchKey = BatchKey
            dcMainDataControl.DataGroup = dcMainDataControl.MainDataGroup
            MyBase.SetBusinessLayer(panMainEntry, DataGroups.MainEntry.ToString)

            ' The grid entry columns reuse the search views of the matching entry boxes, so the
            ' grid lists and the boxes offer the same choices.
            grdGridEntry.ColumnDataViewSet(NortaNix.SU.Fields.idf_Checking_Account_Key.ToString, txtCheckingAccountKey.SearchDataView)
            grdGridEntry.ColumnDataViewSet(NortaNix.SU.Fields.idf_Employee_Key.ToString, txtEmployeeKey.SearchDataView)
            grdGridEntry.ColumnDataViewSet(NortaNix.SU.Fields.idf_Pay_Code_Key.ToString, txtPayCodeKey.SearchDataView)

            Me.SetBusinessLayer(splBottom, DataGroups.MainEntry.ToString)
            Me.SetBusinessLayer(grdDetail, DataGroups.MainEntry.ToString)
            Me.SetBusinessLayer(grdGridEntry, DataGroups.GridEntry.ToString)

            Activate()
            TopControl.ControlFocus()
            ' Resetting Initialized on both grids lets them rebuild their layout against the newly
            ' bound data.
            grdDetail.Initialized = False
            grdGridEntry.Initialized = False

            dcMainDataControl.SearchDataViewRefresh()
            ' The form opens on a blank new record after the search view is refreshed.
            dcMainDataControl.DataNew()

            ScreenPreferencesSetupScreen(panMainEntry, grdGridEntry)
            TopControl.ControlFocus()

            GridSorts()

            grdDetail.Visible = True

        Catch ex As Exception
            LogError(ex, MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub

    Protected Overrides Sub BatchEdit()

        ' Batch editing uses a new instance of the pay period batch form each time.
        BatchEdit(New frmPrPayPeriodEntriesBatch())

    End Sub

    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        ' Pending changes are saved before any option runs. If the user cancels the save, nothing
        ' happens.
        If MaintSave() = DialogResult.Cancel Then Return

        Select Case e.Tool.Key
            ' SetScreenPreferences is the only tool key handled here. Other keys still trigger the
            ' save above and then do nothing.
            Case Tools.SetScreenPreferences.ToString
                ScreenPreferencesSet(panMainEntry, mBusLayer, e.Tool.CaptionResolved, grdGridEntry)

        End Select

    End Sub

#Region " Import "

    ''' <summary>
    ''' Saves pending work, starts a new record, and builds a dsImport specification: additional
    ''' values, the target table, the panel's fields and three extra fields. It then shows the
    ''' import dialog modally and finally refreshes the grids through FileImportComplete.
    ''' </summary>
    Protected Overrides Sub FileImport(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try

            If MaintSave(True, True) = DialogResult.Cancel Then
                ' If the save is cancelled, focus goes back to the control the user was on, and
                ' the import does not start.
                DirectCast(dcMainDataControl.PreviousControl, ISasControls).ControlFocus()
                Return
            End If

            dcMainDataControl.DataNew()

            Dim dsImportSpecs As New dsImport
            FileImportAdditionalValues(dsImportSpecs, e.Tool.Key)

            ' The specification row ties this form's key and text to the pay period entries table.
            dsImportSpecs.ImportSpecificationsAddRow(Me.FormKey, True, Me.FormText, NortaNix.SU.Tables.tbl_Pay_Period_Entries.ToString)

            ' Import fields are gathered from the controls on panMainEntry. FileImportControls
            ' returns False for chkAbsence and txtEmployeeKey, and the absence field is added by
            ' hand further down.
            FileImportFields(panMainEntry, dsImportSpecs)

            'Import/Override Expense Account
            dsImportSpecs.ImportSpecificationFieldsAddRow(False, _
                                                          NortaNix.SU.Tables.tbl_Pay_Period_Entries.ToString, _
                                                          SU.Fields.idf_Chart_of_Account_Key.ToString, _
                                                          SU.Fields.idf_Chart_of_Account_Code.ToString, _
                                                          "Import/Override Expense Account", _
                                                          "", _
                                                          EditTypes.Checkbox, _
                                                          txtComments.TabIndex + 1, _
                                                          36)

            'Default Rate
            dsImportSpecs.ImportSpecificationFieldsAddRow(False, _
                                                          NortaNix.SU.Tables.tbl_Pay_Period_Entries.ToString, _
                                                          SU.Fields.mny_Default_Rate.ToString, _
                                                          "", _
                                                          "Default Rate", _
                                                          "", _
                                                          EditTypes.Number, _
                                                          txtComments.TabIndex + 3, _
                                                          14, _
                                                          "", _
                                                          True)

            'Add absence.
            dsImportSpecs.ImportSpecificationFieldsAddRow(False, _
                                                          NortaNix.SU.Tables.tbl_Pay_Period_Entries.ToString, _
                                                          SU.Fields.cb_Absence.ToString, _
                                                          "", _
                                                          "Absence", _
                                                          "", _
                                                          EditTypes.Checkbox, _
                                                          chkAbsence.TabIndex, _
                                                          1)


            Dim frmFileImport As New frmSuFileImport

            frmFileImport.HasEntityColumns = True
            frmFileImport.BatchKey = BatchKey
            frmFileImport.BusLayer = BusLayer
            frmFileImport.[Module] = Me.[Module]
            ' The dialog title is the tool caption with any "..." removed, so "Import..." becomes
            ' "Import".
            frmFileImport.FormText = CType(e.Tool.SharedProps, ToolPropsBase).Caption.Replace("...", "")
            ' Select parameters come from the pay period entries table. The empty dataset comes
            ' from FileImportEmptyDataset for the clicked tool.
            frmFileImport.SelectParameters = FileImportParameters(True, NortaNix.SU.Tables.tbl_Pay_Period_Entries)
            frmFileImport.BatchDataRow = BatchDataRow
            frmFileImport.ImportDataset = dsImportSpecs
            frmFileImport.ImportIdFieldName = IdFieldName
            frmFileImport.EmptyDataSet = FileImportEmptyDataset(e.Tool.Key)

            'SU_5003 - Add Subform Permissions
            SubFormPermission(frmFileImport)

            frmFileImport.ShowDialog(Me)
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' explicitly.
            frmFileImport.Dispose()

            ' FileImportComplete runs whether or not the user imported anything, because the
            ' dialog result is not checked.
            FileImportComplete()

        Catch ex As Exception
            LogError(ex, MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Adds values that apply to every imported row: a row built from BatchKey for the batch key
    ''' field, then the employee ID fields added by ImportEmployeeIDFields with the value passed
    ''' here.
    ''' </summary>
    Protected Overrides Sub FileImportAdditionalValues(ByVal dsImportSpecs As JalnoRen.Business.dsImport, ByVal ToolKey As String)

        'Add in Batch Key and Primary Key to Additional Values.
        dsImportSpecs.AdditionalValues.Rows.Add(dsImportSpecs.AdditionalValuesNewRow(dsImportSpecs.AdditionalValuesNewRow(BatchKey, Date.MinValue, NortaNix.SU.Fields.idf_Batch_Key)))

        'Add in Employee ID
        ImportEmployeeIDFields(dsImportSpecs, -9)

    End Sub

    ''' <summary>
    ''' The empty template for imported rows is the result set of the NEW select procedure, fetched
    ''' fresh on each import.
    ''' </summary>
    Protected Overrides Function FileImportEmptyDataset(ByVal ToolKey As String) As System.Data.DataSet

        Return BusLayer.GetDataSet(NortaNix.SU.Procedures.[Select].sp_pr_Pay_Period_Entry_NEW_SELECT.ToString)

    End Function

    ''' <summary>
    ''' Refreshes the form after an import. Both grids are unbound and DoEvents lets pending
    ''' messages run before they are marked uninitialized. SetTabProperties then rebinds the current
    ''' data group.
    ''' </summary>
    Protected Overrides Sub FileImportComplete()

        Try
            FormBusy(True, "Importing...")

            'Unlink from grids.
            grdDetail.DataView = Nothing
            grdGridEntry.DataView = Nothing
            Application.DoEvents()
            grdDetail.Initialized = False
            grdGridEntry.Initialized = False

            ' The group name in DataGroup is parsed back into the DataGroups enum. A name that is
            ' not an enum member throws, and the empty Catch swallows it.
            SetTabProperties(DirectCast(System.Enum.Parse(GetType(DataGroups), dcMainDataControl.DataGroup), DataGroups), True)

        Catch ex As Exception
        Finally
            ' The busy state is always cleared, even when the refresh failed.
            FormBusy(False, "")
        End Try

    End Sub

    ''' <summary>
    ''' Leaves the absence checkbox and the employee key control out of the panel-based import
    ''' fields. Every other control is decided by the base class.
    ''' </summary>
    Protected Overrides Function FileImportControls(ByVal ctl As Interfaces.ISasControls) As Boolean
        If ctl Is chkAbsence Then Return False
        If ctl Is txtEmployeeKey Then Return False
        Return MyBase.FileImportControls(ctl)

    End Function

    ''' <summary>
    ''' Checking account, contract number, job and both pay period dates are never required when
    ''' importing. Any other field is required only when its control's Required flag is set.
    ''' </summary>
    Protected Overrides Function FileImportControlRequired(ByVal ctl As ISasControls) As Boolean

        Select Case ctl.DataFieldName
            Case SU.Fields.idf_Checking_Account_Key, SU.Fields.idf_Contract_Number_Key, SU.Fields.idf_Job_Key
                Return False
        End Select

        Select Case ctl.DataFieldName  'Pay Period Dates do not require data input.
            Case SU.Fields.dte_Start, SU.Fields.dte_End
                Return False
        End Select

        Return ctl.Required

    End Function

#End Region

#Region " Data Events "

    ''' <summary>
    ''' The base class runs first. Only in the MainEntry group does this reset pay code, totals,
    ''' leave balance, unit pay, contract and status bar state to match a blank record. The Finally
    ''' block shows the detail grid even when an error was logged.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)

        Try
            MyBase.AddNewAdditional(e)
            If dcMainDataControl.DataGroup = DataGroups.MainEntry.ToString Then
                'Reset PayCode DataView
                DirectCast(txtPayCodeKey, SuControlParent).DefaultText = ""
                ' Clearing the pay code default before PayCodeSearchDataView rebuilds the pay code
                ' list for the current employee box.
                PayCodeSearchDataView(txtEmployeeKey, txtPayCodeKey)

                EmployeeTotals()
                LeaveBalanceMessage("", "", False, False, sbTotals, TotalsPanels.LeaveBalance, TotalsPanels.MainLeaveBalance)
                ' A wage key of -1 makes SaveAdditional write DBNull, so a new entry starts with
                ' no employee wage link until one is chosen.
                mintEmployeeWageKey = -1

                'Remove UnitPay and Contract Information.
                grpUnitPay.Visible = False
                grpContract.Visible = False

                sbRefs.Panels.Item(RefsPanels.PayCodeDescription.ToString).Text = "Pay Code Description:"
                sbRefs.Panels.Item(RefsPanels.EmployeeName.ToString).Text = "Employee Name:"
                sbTotals.Panels.Item(TotalsPanels.COA.ToString).Text = "Chart of Account Description: "

                'Reset end date.
                DirectCast(txtEndDate, SuControlParent).DefaultText = Today.ToString("MM/dd/yyyy")

                GridSorts()
            End If

        Catch ex As Exception
            LogError(ex, MethodInfo.GetCurrentMethod.Name)
        Finally
            grdDetail.Visible = True
        End Try

    End Sub

    ''' <summary>
    ''' In the MainEntry group, this loads employee context from the selected row, refreshes
    ''' filters, pay codes, totals, leave balances and cross references, then adjusts the expense
    ''' grid and status bar. The base EditAdditional is called last, for every data group.
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)

        Try
            If dcMainDataControl.DataGroup = DataGroups.MainEntry.ToString Then

                _EmployeeKey = EVDEREL.EvderelNumbers.IntegerValue(e.SelectedDataRow, _
                                                           NortaNix.SU.Fields.idf_Employee_Key.ToString)
                _EmployeeID = EVDEREL.EvderelStrings.StringValue(e.SelectedDataRow, _
                                                         NortaNix.SU.Fields.idf_Employee_ID.ToString)

                DataGridFilters()
                PayCodeSearchDataView(txtEmployeeKey, txtPayCodeKey)
                EmployeeTotals()
                LeaveBalances()

                'Need to set the in memory wage key.
                mintEmployeeWageKey = EVDEREL.EvderelNumbers.IntegerValue(e.SelectedDataRow, _
                                                                  NortaNix.SU.Fields.idf_Employee_Wage_Key.ToString)
                CrossReferenceGridSet()

                Dim pcdr As DataRow = Nothing
                ' The wage info display uses the first row of dcGrids' first edit table, or
                ' Nothing when that table is empty.
                If dcGrids.EditDataSet.Tables(0).Rows.Count > 0 Then pcdr = dcGrids.EditDataSet.Tables(0).Rows(0)
                DisplayEmployeeWageInfo(pcdr, txtPayCodeKey.SearchDataRow, False)

                ' The edited entry's start date becomes the end date default, so a new end date
                ' follows the entry's start.
                DirectCast(txtEndDate, SuControlParent).DefaultText = txtStartDate.TextBoxText

                'Payment in Kind does not use expenses.
                grdExpenseAccounts.Enabled = EvderelStrings.StringValue(txtPayCodeKey.SearchDataRow, SU.Fields.cde_Pay_Code_Type.ToString) <> "Payment in Kind"

                'Collapse the Expense Accounts Grid if it's not IXRATRO or the Pay Code is Contract.
                splExpenseAccounts.Panel2Collapsed = Not _IXRATRO OrElse _
                                                     EvderelStrings.StringValue(txtPayCodeKey.SearchDataRow, SU.Fields.cde_Pay_Code_Type.ToString) = "Contract"

                'Set active row.
                grdDetail.ActiveRow = grdDetail.LinqSearch(NortaNix.SU.Fields.idf_Pay_Period_Entry_Key.ToString, EVDEREL.EvderelNumbers.IntegerValue(dcMainDataControl.PrimaryKey))

                'Set Reference for Employee Name.
                sbRefs.Panels.Item(RefsPanels.EmployeeName.ToString).Text = "Employee Name: " & DirectCast(txtEmployeeKey, SuControlParent).ValidationMessageReference

                ' With no expense rows, the chart of account description is reset to its bare
                ' label so no stale text remains from the previous entry.
                If grdExpenseAccounts.Rows.Count = 0 Then sbTotals.Panels(TotalsPanels.COA.ToString).Text = "Chart of Account Description: "

            End If
            MyBase.EditAdditional(e)

        Catch ex As Exception
            LogError(ex, MethodInfo.GetCurrentMethod.Name)
        Finally
            grdDetail.Visible = True
        End Try

    End Sub

    ''' <summary>
    ''' Cancelling in the MainEntry group discards the current record's changes. In the GridEntry
    ''' group it reloads the search view instead.
    ''' </summary>
    Protected Overrides Sub RecordCancel()

        Try

            Select Case dcMainDataControl.DataGroup
                Case DataGroups.MainEntry.ToString
                    dcMainDataControl.DataCancelChanges()

                Case DataGroups.GridEntry.ToString
                    dcMainDataControl.SearchDataViewRefresh()

            End Select

        Catch ex As Exception
            LogError(ex, MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub

    Protected Overrides Sub RecordNew(ByVal ToolKey As String)

        Try
            'New Data changes group to Main automatically.
            'If Main entry group is active then perform dcMain.DataNew.
            If dcMainDataControl.DataGroup = DataGroups.MainEntry.ToString Then
                ' A new record is started only while the MainEntry group is active. In any other
                ' group the call does nothing.
                dcMainDataControl.DataNew(False, True)

            End If

        Catch ex As Exception
            LogError(ex, MethodInfo.GetCurrentMethod.Name)
        End Try

    End Sub

    ''' <summary>
    ''' When the active group matches the individual entry tab key, only the current row is saved
    ''' through DataSaveRow. Other groups use the base save.
    ''' </summary>
    Protected Overrides Function DataSave(ByVal Clear As Boolean) As System.Windows.Forms.DialogResult

        If dcMainDataControl.DataGroup = tpIndividualEntry.Tab.Key Then
            Return dcMainDataControl.DataSaveRow(Clear, True)
        Else
            Return MyBase.DataSave(Clear)
        End If

    End Function

    ''' <summary>
    ''' Fills in the row just before it is saved, in the MainEntry group only. The detail grid is
    ''' hidden here and SaveDone shows it again. The carryover flag is always saved as False.
    ''' </summary>
    Protected Overrides Sub SaveAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)

        Try
            If dcMainDataControl.DataGroup = DataGroups.MainEntry.ToString Then
                grdDetail.Visible = False
                e.SelectedDataRow.Item(NortaNix.SU.Fields.cb_LeaveBalanceCarryover.ToString) = False

                'Replace Existing OR New Wage Keys.
                If mintEmployeeWageKey <= 0 Then
                    e.SelectedDataRow.Item(NortaNix.SU.Fields.idf_Employee_Wage_Key.ToString) = DBNull.Value
                Else
                    e.SelectedDataRow.Item(NortaNix.SU.Fields.idf_Employee_Wage_Key.ToString) = mintEmployeeWageKey
                End If

                If mintLeaveKey <= 0 Then
                    e.SelectedDataRow.Item(NortaNix.SU.Fields.idf_Leave_Balance_Key.ToString) = DBNull.Value
                Else
                    e.SelectedDataRow.Item(NortaNix.SU.Fields.idf_Leave_Balance_Key.ToString) = mintLeaveKey
                End If
                ' The employee ID, pay code and checking account codes are copied from the text
                ' shown in their boxes, not looked up again.
                e.SelectedDataRow.Item(NortaNix.SU.Fields.idf_Employee_ID.ToString) = txtEmployeeKey.TextBoxText

                'Time Reporting Wage Code
                e.SelectedDataRow.Item("Employee" & NortaNix.SU.Fields.idf_Time_Reporting_Wage_Code_Key.ToString) = txtEmployeeKey.SearchDataRow.Item(NortaNix.SU.Fields.idf_Time_Reporting_Wage_Code_Key.ToString)
                'Correcting End Date
                e.SelectedDataRow.Item("Employee" & NortaNix.SU.Fields.idf_Cycle_Type_Key.ToString) = txtEmployeeKey.SearchDataRow.Item(NortaNix.SU.Fields.idf_Cycle_Type_Key.ToString)

                e.SelectedDataRow.Item(NortaNix.SU.Fields.cde_Pay_Code.ToString) = txtPayCodeKey.TextBoxText

                'Checking Account.
                e.SelectedDataRow.Item(NortaNix.SU.Fields.cde_Checking_Account.ToString) = txtCheckingAccountKey.TextBoxText

            End If

        Catch ex As Exception
            LogError(ex, MethodInfo.GetCurrentMethod.Name)
        End Try

    End Sub

    ''' <summary>
    ''' The base class runs first. In the MainEntry group the detail grid is refiltered and
    ''' resorted, the last saved key is stored, and that row is selected and shown. In other groups
    ''' the stored key is reset to 0.
    ''' </summary>
    Protected Overrides Sub SaveDone(ByVal errorNumber As Integer, ByVal Message As String, ByVal ErrorDetail As String)

        Try
            MyBase.SaveDone(errorNumber, Message, ErrorDetail)

            If dcMainDataControl.DataGroup = DataGroups.MainEntry.ToString Then
                With grdDetail

                    DataGridFilters()
                    GridSorts()

                    mlngLastSavedEntry = dcMainDataControl.LastSavedPrimaryKey
                    ' LinqSearch on the primary key column finds the row just saved so it stays
                    ' selected after the re-sort.
                    .ActiveRow = .LinqSearch(dcMainDataControl.PrimaryKeyName.ToString, mlngLastSavedEntry)
                    .Visible = True
                End With

            Else
                mlngLastSavedEntry = 0
            End If

        Catch ex As Exception
            LogError(ex, MethodInfo.GetCurrentMethod.Name)
        End Try

    End Sub

#End Region

#Region " Sorts & Subtotals "

    ''' <summary>
    ''' In the MainEntry group the grid's Tag picks the sort mode. The no-totals and employee-only
    ''' buttons sort by employee ID with Totals hidden. Other modes sort by a computed Totals column
    ''' first. Both modes then add the same tie-breakers. In other groups only the grid entry grid
    ''' is sorted, by employee then pay code.
    ''' </summary>
    Protected Sub GridSorts()
        Try
            'Will use Totals to sort correctly, but this can't be loaded into the database.
            'The Totals are impacted by Pay Code, Pay Period Dates (START end END) and Opt Acct.
            'These must be sorted by independent of the Totals column.
            If dcMainDataControl.DataGroup = DataGroups.MainEntry.ToString Then
                If grdDetail.DataView IsNot Nothing Then

                    With grdDetail
                        .Visible = False
                        ' The chart of account key column is always hidden in the detail grid,
                        ' whatever the mode.
                        .ColumnHide(NortaNix.SU.Fields.idf_Chart_of_Account_Key.ToString)

                        .DisplayLayout.Bands(0).SortedColumns.Clear()
                        Select Case .Tag.ToString
                            Case tsbDisplayAllNoTotals.Name, tsbEmployeeOnly.Name
                                .ColumnHide("Totals")
                                .SortedColumnsAdd(NortaNix.SU.Fields.idf_Employee_ID.ToString)

                            Case Else
                                ' The Totals column is added to the grid's DataView table only if
                                ' it is missing, so repeated calls reuse it. DontInitialize is set
                                ' around the add, and sorts are cleared again after it.
                                If .DataView.Table.Columns.IndexOf("Totals") < 0 Then
                                    .DontInitialize = True
                                    .DataView.Table.Columns.Add("Totals", GetType(System.Decimal))
                                    .DisplayLayout.Bands(0).SortedColumns.Clear()
                                    .DontInitialize = False
                                End If

                                ' Totals and employee ID are added with the fourth argument set to
                                ' True, which the common sorts below leave at its default.
                                .SortedColumnsAdd("Totals", , , True)
                                .SortedColumnsAdd(NortaNix.SU.Fields.idf_Employee_ID.ToString, , , True)

                                ' Group-by summaries are set up only when the band has none yet,
                                ' so repeated sorts do not add the same summaries twice.
                                If .DisplayLayout.Bands(0).Summaries.Count = 0 Then
                                    .GroupBySummariesInitialize()
                                    .GroupBySummaryAdd(NortaNix.SU.Fields.di_Hrs.ToString)
                                    .GroupBySummaryAdd(NortaNix.SU.Fields.mny_Rate_x_Hrs.ToString)
                                    .GroupBySummaryAdd(NortaNix.SU.Fields.cur_Percentage.ToString)
                                End If

                        End Select

                        ' Pay code, start, end and entry key are the final sort keys in every
                        ' mode. Rows that tie on the earlier keys are therefore ordered down to
                        ' the unique entry key.
                        .SortedColumnsAdd(NortaNix.SU.Fields.cde_Pay_Code.ToString)
                        .SortedColumnsAdd(NortaNix.SU.Fields.dte_Start.ToString)
                        .SortedColumnsAdd(NortaNix.SU.Fields.dte_End.ToString)
                        .SortedColumnsAdd(NortaNix.SU.Fields.idf_Pay_Period_Entry_Key.ToString)
                        ' The row of the last saved entry is selected again. After a save in a
                        ' non-main group this key is 0.
                        .ActiveRow = grdDetail.LinqSearch(dcMainDataControl.PrimaryKeyName.ToString, mlngLastSavedEntry)
                        .Visible = True
                    End With
                End If

            Else
                With grdGridEntry
                    .DisplayLayout.Bands(0).SortedColumns.Clear()
                    .SortedColumnsAdd(NortaNix.SU.Fields.idf_Employee_Key.ToString)
                    .SortedColumnsAdd(NortaNix.SU.Fields.idf_Pay_Code_Key.ToString)

                End With
            End If

        Catch ex As Exception
            LogError(ex, MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub

#End Region

#End Region

End Class
