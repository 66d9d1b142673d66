' Maintains the time card entries of one payroll batch, either one entry at a time on the entry
' panel with grdDetail beside it, or many rows at once in grdGridEntry, and tracks which of the
' two is active through the DataGroups names held in dcMainDataControl.DataGroup. Validation
' events on the employee, pay code, time, hours, week ending and day boxes feed one another and
' then call OverTimeHours, EmployeeTotals and LeaveBalances, which fill the overtime box and the
' status bar panels. Before a save, delete or grid row removal, the Payroll business layer
' refigures overtime for the employees affected. BatchSet must run before tab switching, imports
' or navigation are used, because it binds the data control, the grids and the search views to the
' batch. Option Compare Text makes every string comparison here ignore case, including the system
' setting texts and the tool keys.
Option Compare Text

Imports System.Data.SqlClient
Imports JalnoRen.Interfaces
Imports Infragistics.Win.UltraWinToolbars
Imports EVDEREL.EVDERELMisc
Imports EVDEREL.EVDERELNumbers
Imports EVDEREL.EVDERELData
Imports EVDEREL.EVDERELStrings
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.SasControls

''' <summary>
''' Each branch in the form picks its work by comparing dcMainDataControl.DataGroup with a
''' DataGroups name, so the entry panel and the entry grid share one set of event handlers.
''' </summary>
<System.CLSCompliant(False)> _
Public Class frmPrTimeCards
    Inherits frmPrMaint

#Region " Windows Form Designer generated code "

#End Region

#Region " Declares "

    ''' <summary>
    ''' The names are used as strings: they are compared with the data control's DataGroup, passed
    ''' to SetBusinessLayer and SearchDataViewRefresh, and parsed back with Enum.Parse from tab
    ''' keys. The tab keys and the group names set on the data control must therefore match these
    ''' names exactly.
    ''' </summary>
    Private Enum DataGroups
        MainEntry
        GridEntry
    End Enum

    ''' <summary>
    ''' Used by name to index sbRefs panels. Several handlers also write the pay code description
    ''' straight to panel index 1, so the pay code panel has to stay second in sbRefs.
    ''' </summary>
    Private Enum RefsPanels
        EmployeeName
        PayCodeDescription
    End Enum

    ''' <summary>
    ''' EmployeeTotals writes total and overtime hours to sbTotals panels 0 and 1 by position, so
    ''' these first two members have to match that order. The two leave balance members are handed
    ''' to the leave balance routines as the panels they fill.
    ''' </summary>
    Private Enum TotalsPanels
        TotalHours
        OvertimeHours
        LeaveBalance
        MainLeaveBalance
    End Enum

    ''' <summary>
    ''' Primary key of the last main entry saved. SaveDone and GridSorts use it to reselect that row
    ''' in grdDetail. It is reset to 0 on delete and on switching to the grid tab, so that no row is
    ''' reselected then.
    ''' </summary>
    Private mintLastSavedEntry As Long
    ''' <summary>
    ''' Default week ending taken from the batch row. It keeps its initial value when the batch has
    ''' no default.
    ''' </summary>
    Private mdatWeekEnding As Date = Nothing
    ''' <summary>
    ''' Prorate flag read from the batch row in BatchSet. It is passed to every overtime refigure
    ''' and week ending change, and it decides whether OverTimeHours shows the prorate note.
    ''' </summary>
    Private mbolProrateOvertime As Boolean
    ''' <summary>
    ''' Set through RedoProrateOvertime. When it is True at BatchSet time, the whole batch is
    ''' prorated right after the search data loads.
    ''' </summary>
    Private mbolRedoProrateOvertime As Boolean
    ''' <summary>
    ''' Supplies the day-of-week list for a given week ending to txtDayOfWeek. It is also handed to
    ''' both grids as their row validation information.
    ''' </summary>
    Private mdsWeekDays As New Business.dsWeekDays
    ''' <summary>
    ''' Basis of the last employee looked up. SetTimeCardBasisChanged compares new lookups with it
    ''' and switches decimal time entry on the time boxes when it changes. TimeValidated passes
    ''' whether it equals Decimal to the hours calculation.
    ''' </summary>
    Private mintTimeCardBasisType As NortaNix.SU.LookUpValues.TimeCardBasiss _
        = CType(11502, NortaNix.SU.LookUpValues.TimeCardBasiss)
    ''' <summary>
    ''' Starts as PayWeek, which gives a 40 hour weekly threshold in OverTimeHours. Load switches it
    ''' to DayWeek, with an 8 hour daily threshold filtered by day.
    ''' </summary>
    Private mintTimeCardOvertimeCalculation As NortaNix.SU.LookUpValues.TimeCardOvertimeCalculations _
        = NortaNix.SU.LookUpValues.TimeCardOvertimeCalculations.PayWeek
    ''' <summary>
    ''' Reentrancy guard shared by the employee box handlers. While validation runs, the got-focus
    ''' auto save and any nested validation exit at once.
    ''' </summary>
    Private mbolValidationEmployeeKey As Boolean = False
    ''' <summary>
    ''' Day last typed or saved. The keypad +/- handler starts from it when the day box is empty, so
    ''' consecutive entries can step through the week.
    ''' </summary>
    Private mstrLastDay As String = ""

#End Region

#Region " Form Events "

    ''' <summary>
    ''' Configures the entry controls from PR system settings before any batch data is loaded.
    ''' grdDetail stays hidden until BatchSet has bound and sorted it.
    ''' </summary>
    Private Sub frmPrTimeCards_Load(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles MyBase.Load

        Me.TopControl = txtEmployeeKey
        grdDetail.GroupByInitialize("[caption]: [value]", True, True)
        grdDetail.Visible = False

        ' Get default am/pm times
        txtTimeIn.AmFrom = BusLayer.SystemDataRead(CType(54, NortaNix.SU.SystemFields.PR).ToString(), _
            CType(594, NortaNix.SU.LookUpValues.Modules))
        txtTimeIn.AmTo = BusLayer.SystemDataRead(CType(55, NortaNix.SU.SystemFields.PR).ToString(), _
            CType(594, NortaNix.SU.LookUpValues.Modules))
        ' The time-out box gets the time-in box as its validation context and copies the same
        ' am/pm window, so both boxes and the entry grid read an hour without am/pm the same way.
        txtTimeOut.ValidationInformation = txtTimeIn
        txtTimeOut.AmFrom = txtTimeIn.AmFrom
        txtTimeOut.AmTo = txtTimeIn.AmTo
        grdGridEntry.AmFrom = txtTimeIn.AmFrom
        grdGridEntry.AmTo = txtTimeIn.AmTo

        ' Pay Code information
        txtPayCodeKey.ValidationInformation = txtEmployeeKey
        ' The pay code box is validated in the context of the employee box, matching
        ' PayCodeSearchDataView, which builds the pay code list per employee.
        txtPayCodeKey.RequiresAdditionalValidation = True

        ' Get over time calculation
        If BusLayer.SystemDataRead(CType(56, NortaNix.SU.SystemFields.PR).ToString(), _
                CType(594, NortaNix.SU.LookUpValues.Modules)) = "8 hours/day" Then
            ' The comparison ignores case under Option Compare Text. Any other setting value
            ' leaves the PayWeek default in place.
            mintTimeCardOvertimeCalculation = NortaNix.SU.LookUpValues.TimeCardOvertimeCalculations.DayWeek
        End If

        ' Get time format
        If BusLayer.SystemDataRead(CType(57, NortaNix.SU.SystemFields.PR).ToString(), _
            CType(594, NortaNix.SU.LookUpValues.Modules)) = "Military" Then
            ' Only the "Military" setting changes the display mode, and it is applied alike to
            ' both time boxes and the entry grid. Otherwise the controls keep their own default
            ' display.
            txtTimeIn.TimeCardTimeDisplay = CType(1, TimeCardTimeDisplays)
            txtTimeOut.TimeCardTimeDisplay = CType(1, TimeCardTimeDisplays)
            grdGridEntry.TimeCardTimeDisplay = CType(1, TimeCardTimeDisplays)
        End If

    End Sub

    ''' <summary>
    ''' Runs BatchSet and then sets up the entry tab without starting a new record.
    ''' bolFormDataIsLoaded is set last, so the employee box's got-focus auto save stays off during
    ''' this whole setup.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

        BatchSet()
        SetTabProperties(DataGroups.MainEntry, False)
        bolFormDataIsLoaded = FormDataIsLoaded

    End Sub

    ''' <summary>
    ''' Must be set before the form loads its data, because BatchSet reads the flag only once.
    ''' </summary>
    Friend WriteOnly Property RedoProrateOvertime() As Boolean
        Set(ByVal Value As Boolean)
            mbolRedoProrateOvertime = Value
        End Set
    End Property

    ''' <summary>
    ''' Binds the form to the batch in a fixed order: it reads the batch row, builds the search
    ''' parameters, binds the data groups and lookup columns, refreshes the search data, optionally
    ''' prorates, starts a new entry, applies screen preferences, sorts, and only then shows
    ''' grdDetail. An exception is logged, and grdDetail then stays hidden.
    ''' </summary>
    Private Sub BatchSet()

        Try
            ' Set main data row
            Me.BatchDataRow = _
                BusLayer.GetDataRow(CType(371, NortaNix.SU.Procedures.Select).ToString(), _
                    "@Key", Me.BatchKey)

            ' Set title
            Me.Text = "Time Cards - " & _
                Me.BatchDataRow(NortaNix.SU.Fields.batchID.ToString()).ToString()

            ' Stays Nothing when the batch has no default week ending. The day-of-week list is
            ' then built later, by WeekDaysDataView, once a week ending is validated.
            Dim dvWeekDays As DataView = Nothing

            ' Get prorate overtime transaction
            mbolProrateOvertime = BooleanValue(Me.BatchDataRow, NortaNix.SU.Fields.ProrateOvertime.ToString())

            ' Set buslayer values and Get default week ending then
            '   set values
            If Me.BatchDataRow(NortaNix.SU.Fields.WeekEndingDefault.ToString()) IsNot DBNull.Value Then
                ' Get default week ending from the batch record
                mdatWeekEnding = _
                    CDate(Me.BatchDataRow(NortaNix.SU.Fields.WeekEndingDefault.ToString()))
                dvWeekDays = mdsWeekDays.WeekDataView(mdatWeekEnding)
                txtWeekEnding.DefaultText = mdatWeekEnding.ToString("MM/dd/yyyy")
                ' With a default week ending the search is narrowed to that week within the batch.
                ' Otherwise it covers every entry of the batch.
                Me.SearchParameters = _
                    New System.Data.SqlClient.SqlParameter() { _
                        New SqlParameter("@BatchKey", Me.BatchKey), _
                        New SqlParameter("@WeekEnding", mdatWeekEnding)}
            Else
                Me.SearchParameters = _
                    New System.Data.SqlClient.SqlParameter() { _
                        New SqlParameter("@BatchKey", Me.BatchKey)}

            End If

            ' Must set DataGroup property first as the MainEntry is set in
            ' the control properties
            dcMainDataControl.BatchKey = Me.BatchKey
            dcMainDataControl.DataGroup = dcMainDataControl.MainDataGroup
            SetBusinessLayer(Me.panMainEntry, DataGroups.MainEntry.ToString())
            txtDayOfWeek.SearchDataView = dvWeekDays
            ' Both grids reuse the search views of the employee, pay code and expense account
            ' boxes for their drop-down columns, so grid and panel offer the same lists. These
            ' views exist only after the panel's SetBusinessLayer call above.
            grdDetail.ColumnDataViewSet(NortaNix.SU.Fields.EmployeeKey.ToString(), txtEmployeeKey.SearchDataView)
            grdDetail.ColumnDataViewSet(NortaNix.SU.Fields.PayCodeKey.ToString(), txtPayCodeKey.SearchDataView)
            grdDetail.ColumnDataViewSet(NortaNix.SU.Fields.ImportOverrideExpenseAccountKey.ToString(), txtImportOverrideExpenseAccountKey.SearchDataView)
            grdGridEntry.ColumnDataViewSet(NortaNix.SU.Fields.EmployeeKey.ToString(), txtEmployeeKey.SearchDataView)
            grdGridEntry.ColumnDataViewSet(NortaNix.SU.Fields.PayCodeKey.ToString(), txtPayCodeKey.SearchDataView)
            grdGridEntry.ColumnDataViewSet(NortaNix.SU.Fields.ImportOverrideExpenseAccountKey.ToString(), txtImportOverrideExpenseAccountKey.SearchDataView)

            ' Set validation information needed to validate row data in grids
            grdDetail.ValidationInformation = mdsWeekDays
            grdGridEntry.ValidationInformation = mdsWeekDays
            ' grdDetail is bound to the MainEntry group and grdGridEntry to GridEntry. This is
            ' what makes dcMainDataControl.DataGroup switch between the two names.
            SetBusinessLayer(Me.grdDetail, DataGroups.MainEntry.ToString())
            SetBusinessLayer(Me.grdGridEntry, DataGroups.GridEntry.ToString())
            Me.Activate()
            Me.TopControl.ControlFocus()
            ' Clearing Initialized makes both grids set themselves up again on the refresh that
            ' follows.
            grdDetail.Initialized = False
            grdGridEntry.Initialized = False
            dcMainDataControl.SearchDataViewRefresh()

            ' Prorating works on the table loaded by SearchDataViewRefresh, so it has to come
            ' after the refresh.
            If mbolRedoProrateOvertime Then
                Me.StatusMessage("Prorating overtime")
                CType(Me.BusLayer, Business.Payroll).TimeCardProrateBatch(Me.dcMainDataControl.SearchDataView.Table, Me.dcMainDataControl.BatchKey)
            End If

            ' Set screen preferences
            Me.dcMainDataControl.DataNew()
            ' Screen preferences set the Repeat flags on panel controls and on grid entry columns.
            ' They are applied after DataNew so the blank entry picks them up.
            ScreenPreferencesSetupScreen(Me.panMainEntry, Me.grdGridEntry, 0, 0, True)

            ' Set focus
            Me.TopControl.ControlFocus()

            ' Set grid sorts
            GridSorts()

            ' Show grid
            grdDetail.Visible = True

        Catch expError As Exception
            Me.LogError(expError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")     ' log the error
        End Try

    End Sub

    ''' <summary>
    ''' Batch edits open frmPrTimeCardBatch through the base BatchEdit overload.
    ''' </summary>
    Protected Overrides Sub BatchEdit()
        BatchEdit(New frmPrTimeCardBatch)
    End Sub

#End Region

#Region " Main Menu "

    ''' <summary>
    ''' Pending changes are saved first, with a prompt. Cancel there stops the tool entirely, so
    ''' neither the week ending change nor the preference dialog runs on unsaved data.
    ''' </summary>
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As ToolClickEventArgs)

        ' Save entry
        If MaintSave(True, False, False) = DialogResult.Cancel Then Exit Sub

        Select Case e.Tool.Key
            Case frmMaint.Tools.ChangeWeekEnding.ToString()
                ChangeWeekEnding()

            Case frmMaint.Tools.SetScreenPreferences.ToString()
                ScreenPreferencesSet(Me.panMainEntry, mBusLayer, e.Tool.CaptionResolved, _
                    Me.grdGridEntry, True, 0, 0, True)
        End Select

    End Sub

#End Region

#Region " Change Week Ending "

    ''' <summary>
    ''' Asks for an old and a new week ending in frmPrChangeWeekEndingDate. Unless canceled, it has
    ''' the Payroll layer move the batch's entries in the edit table from the old date to the new
    ''' one, honoring the prorate flag, and then reloads the current tab with a new entry. The busy
    ''' state is cleared in Finally on every path.
    ''' </summary>
    Private Sub ChangeWeekEnding()

        Try
            ' Set form busy
            FormBusy(True, "Change Week Ending for Entries.")

            ' Change week ending
            Dim frmChangeWeekEndingDate As New frmPrChangeWeekEndingDate

            ' Set months from previous year end property
            frmChangeWeekEndingDate.BatchKey = Me.BatchKey

            ' Check and set permission
            SubFormPermission(frmChangeWeekEndingDate)
            frmChangeWeekEndingDate.ShowDialog(Me)

            If Not frmChangeWeekEndingDate.FormCanceled Then
                ' The grids are unbound before the data changes, so they do not react row by row
                ' while entries are rewritten.
                grdDetail.DataView = Nothing
                grdGridEntry.DataView = Nothing

                ' Update date
                CType(Me.BusLayer, Business.Payroll).TimeCardChangeBatchDate( _
                    Me.dcMainDataControl.EditDataSet.Tables(0), _
                    Me.dcMainDataControl.BatchKey, mbolProrateOvertime, _
                    EVDEREL.EVDERELDates.DateValue(frmChangeWeekEndingDate.txtOldWeekEnding.TextBoxText), _
                    frmChangeWeekEndingDate.txtWeekEnding.DateValue())

                ' Run events
                Application.DoEvents()

                ' Reload tabs
                grdDetail.Initialized = False
                grdGridEntry.Initialized = False

                ' Reloads whichever group is active. This relies on DataGroup holding one of the
                ' DataGroups names, or Enum.Parse throws and the error is logged.
                SetTabProperties( _
                    CType( _
                        [Enum].Parse(GetType(DataGroups), dcMainDataControl.DataGroup), DataGroups), True)
            End If

        Catch expError As Exception
            Me.LogError(expError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")     ' log the error

        Finally
            ' Change cursor back to the default
            FormBusy(False, "")
        End Try

    End Sub

#End Region

#Region " File Import "

    ''' <summary>
    ''' Saves first, and on Cancel puts focus back on the previous control. It then builds the
    ''' import specification: additional values, the target table, two rate columns and the panel's
    ''' data dictionary fields. The dialog gets the batch context, and after it closes the form is
    ''' disposed and FileImportComplete reloads the tabs, whatever the dialog's outcome.
    ''' </summary>
    Protected Overrides Sub FileImport(ByVal e As ToolClickEventArgs)

        Try
            ' Save entry
            If MaintSave(True, True, False) = DialogResult.Cancel Then
                dcMainDataControl.PreviousControl.ControlFocus()
                Exit Sub
            End If

            Dim dsImportSpecs As New Business.dsImport

            FileImportAdditionalValues(dsImportSpecs, e.Tool.Key)

            dsImportSpecs.ImportSpecificationsAddRow(Me.FormKey, True, Me.FormText, CType(279, NortaNix.SU.Tables).ToString())

            ' The employee and default rate columns are given tab positions one and two past the
            ' override expense account box, so they follow it in the import field order.
            dsImportSpecs.ImportSpecificationFieldsAddRow(False, CType(279, NortaNix.SU.Tables).ToString(), _
                NortaNix.SU.Fields.EmployeeRate.ToString(), "", "Employee Rate", "", CType(9, SasControls.EditTypes), _
                txtImportOverrideExpenseAccountKey.TabIndex + 1, 14, "", True)

            dsImportSpecs.ImportSpecificationFieldsAddRow(False, CType(279, NortaNix.SU.Tables).ToString(), _
                CType(682, NortaNix.SU.Fields).ToString(), "", "Default Rate", "", CType(9, SasControls.EditTypes), _
                txtImportOverrideExpenseAccountKey.TabIndex + 2, 14, "", True)

            ' Get all field from the data dictionary
            FileImportFields(panMainEntry, dsImportSpecs, 0)

            ' Set import specifications
            Dim frmFileImport As New frmSuFileImport

            ' Variables needed in procedure to which the import is attached
            frmFileImport.HasEntityColumns = True
            frmFileImport.BatchKey = Me.BatchKey
            frmFileImport.BusLayer = Me.BusLayer
            frmFileImport.Module = Me.Module
            frmFileImport.FormText = e.Tool.SharedProps.Caption.Replace("...", "")
            ' Select parameters and the batch row are passed so the import procedure can tie
            ' imported rows to this batch.
            frmFileImport.SelectParameters = FileImportParameters(True, CType(279, NortaNix.SU.Tables))
            frmFileImport.BatchDataRow = Me.BatchDataRow

            ' Import data set and ID field name
            frmFileImport.ImportDataset = dsImportSpecs
            frmFileImport.ImportIdFieldName = Me.IdFieldName

            ' Empty data set - this is so that the temp create of the
            '   source table has the all column names in it.
            frmFileImport.EmptyDataSet = _
                FileImportEmptyDataset(e.Tool.Key)

            ' Check and set permission
            SubFormPermission(frmFileImport)
            frmFileImport.ShowDialog(Me)
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' explicitly.
            frmFileImport.Dispose()

            FileImportComplete()

        Catch expError As Exception
            Me.LogError(expError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")     ' log the error
        End Try

    End Sub

    ''' <summary>
    ''' Ignores ToolKey and always returns the same column-only dataset, which the import uses to
    ''' create its source table.
    ''' </summary>
    Protected Overrides Function FileImportEmptyDataset(ByVal ToolKey As String) _
        As System.Data.DataSet

        Return Me.BusLayer.GetDataSet(CType(559, NortaNix.SU.Procedures.Select).ToString())

    End Function

    ''' <summary>
    ''' Adds one additional-values row carrying the batch key and batch type. It then adds the
    ''' employee identification fields and an overtime hours field described from txtOvertimeHours'
    ''' own table, field, label, edit type, tab index and length.
    ''' </summary>
    Protected Overrides Sub FileImportAdditionalValues(ByVal dsImportSpecs As Business.dsImport, ByVal ToolKey As String)

        ' Add batch (key) value to the import source - this will be used
        ' for optional FieldMaps in the import procedure to which it goes.

        dsImportSpecs.AdditionalValues.Rows.Add( _
            dsImportSpecs.AdditionalValuesNewRow( _
            dsImportSpecs.AdditionalValuesNewRow(Me.BatchKey, CDate(Nothing), CType(580, NortaNix.SU.LookUpValues.BatchTypes))))

        ImportEmployeeIDFields(dsImportSpecs, -9)

        ' Time - Overtime Hours
        dsImportSpecs.ImportSpecificationFieldsAddRow(txtOvertimeHours.Required, _
            txtOvertimeHours.DataTableName.ToString(), _
            txtOvertimeHours.DataFieldName.ToString(), _
            txtOvertimeHours.TextFieldName.ToString(), txtOvertimeHours.LabelText, _
            txtOvertimeHours.Name, txtOvertimeHours.EditType, txtOvertimeHours.TabIndex, _
            txtOvertimeHours.MaxLength, "", False)

    End Sub

    ''' <summary>
    ''' Same reload pattern as ChangeWeekEnding: unbind the grids, let pending events run, force the
    ''' grids to set up again, and reload the current group with a new entry. The busy cursor is
    ''' cleared in Finally.
    ''' </summary>
    Protected Overrides Sub FileImportComplete()

        Try
            Me.FormBusy(True, "Importing...")

            ' Empty grids to minimize events fired when loading data
            grdDetail.DataView = Nothing
            grdGridEntry.DataView = Nothing

            ' Run events
            Application.DoEvents()
            grdDetail.Initialized = False
            grdGridEntry.Initialized = False

            SetTabProperties( _
                CType( _
                    [Enum].Parse(GetType(DataGroups), dcMainDataControl.DataGroup), DataGroups), True)

        Catch expError As Exception

        Finally
            ' Change cursor back to the default
            Me.FormBusy(False, "")
        End Try

    End Sub

    ''' <summary>
    ''' The employee key box is left out of the generic import field list. Employee identification
    ''' columns are added separately through ImportEmployeeIDFields in FileImportAdditionalValues.
    ''' </summary>
    Protected Overrides Function FileImportControls(ByVal ctl As Interfaces.ISasControls) As Boolean

        If ctl Is txtEmployeeKey Then
            Return False
        End If

        Return MyBase.FileImportControls(ctl)

    End Function

#End Region

#Region " Main Functions "

#Region " Add New "

    ''' <summary>
    ''' After the base handler, a new main entry removes the employee filter from grdDetail so all
    ''' entries show. It rebuilds the pay code list for the now empty employee, shows zero totals
    ''' (EmployeeTotals does so when the employee key is DBNull), and resets the leave message and
    ''' reference panels to bare labels.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)

        Try
            MyBase.AddNewAdditional(e)

            If dcMainDataControl.DataGroup = DataGroups.MainEntry.ToString() Then
                grdDetail.ColumnFiltersClear(0)
                PayCodeSearchDataView(txtEmployeeKey, txtPayCodeKey)
                EmployeeTotals()
                LeaveBalanceMessage("", "", False, False, sbTotals, TotalsPanels.LeaveBalance, TotalsPanels.MainLeaveBalance)

                ' Clear message
                sbRefs.Panels(RefsPanels.PayCodeDescription.ToString()).Text = "Pay Code Description:"
                sbRefs.Panels(RefsPanels.EmployeeName.ToString()).Text = "Employee Name:"
            End If

        Catch expError As Exception
            Me.LogError(expError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")     ' log the error
        End Try

    End Sub

#End Region

#Region " Edit "

    ''' <summary>
    ''' Checks the employee's time card basis first, so the time boxes are in the right decimal mode
    ''' before the row is shown. For main entries it filters grdDetail to that employee, refreshes
    ''' pay codes, totals, leave balances and the day list, and fills the references. The base
    ''' handler runs last.
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)

        Try

            SetTimeCardBasisChanged()

            If dcMainDataControl.DataGroup = DataGroups.MainEntry.ToString() Then
                ' Set is repeat for rows loaded from the database
                grdDetail.ColumnFilterAdd(NortaNix.SU.Fields.EmployeeKey.ToString(), _
                    0, _
                     CType(7, Infragistics.Win.UltraWinGrid.FilterComparisionOperator), txtEmployeeKey.TextBoxText, True)

                ' Set pay code search data view
                PayCodeSearchDataView(txtEmployeeKey, txtPayCodeKey)

                ' Set employee totals values
                EmployeeTotals()

                ' Set leave balances
                LeaveBalances()

                ' Set day of week
                WeekDaysDataView()
                ' The day value is applied again from the selected row after WeekDaysDataView may
                ' have replaced the day box's list for this row's week ending.
                txtDayOfWeek.NewData(e.SelectedDataRow, _
                    CType(4, SasControls.ValidationCodes))

                ' Fill references
                sbRefs.Panels(RefsPanels.EmployeeName.ToString()).Text = _
                    "Employee Name: " & _
                        txtEmployeeKey.ValidationMessageReference

                sbRefs.Panels(1).Text = _
                    "Pay Code Description: " & _
                        txtPayCodeKey.ValidationMessageReference

            End If

            MyBase.EditAdditional(e)

        Catch expError As Exception
            Me.LogError(expError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")     ' log the error
        End Try

    End Sub

#End Region

#Region " Record Cancel "

    ''' <summary>
    ''' A main entry simply discards its edits. In grid entry mode the search data behind the grid
    ''' is reloaded instead, which replaces whatever the grid showed.
    ''' </summary>
    Protected Overrides Sub RecordCancel()

        Try
            Select Case dcMainDataControl.DataGroup
                Case DataGroups.MainEntry.ToString()
                    dcMainDataControl.DataCancelChanges()

                Case DataGroups.GridEntry.ToString()
                    dcMainDataControl.SearchDataViewRefresh()

            End Select

        Catch expError As Exception
            Me.LogError(expError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")     ' log the error
        End Try

    End Sub

#End Region

#Region " Record Delete "

    ''' <summary>
    ''' New unsaved entries are only canceled. For stored rows it reads the flag and employee key
    ''' from the Original version, deletes the row, refigures that employee's overtime on the edit
    ''' table (only when the flag was set and the key is positive), then saves. After a successful
    ''' save a fresh entry is started.
    ''' </summary>
    Protected Overrides Sub RecordDelete()

        Try
            ' Clear last saved entry so that the deleted entry is not 
            ' automatically selected upon return from deleting
            mintLastSavedEntry = 0

            ' Delete data if not new
            If dcMainDataControl.DataIsNew Then
                dcMainDataControl.DataCancelChanges()
                Exit Sub
            End If

            ' Capture delete values
            Dim bolIsRepeat As Boolean = _
                ToBoolean(dcMainDataControl.EditDataRow(CType(2119, NortaNix.SU.Fields).ToString(), DataRowVersion.Original))
            Dim intEmployeeKey As Integer = _
                IntegerValue(dcMainDataControl.EditDataRow(NortaNix.SU.Fields.EmployeeKey.ToString(), DataRowVersion.Original))

            ' Delete main entry if not new
            dcMainDataControl.EditDataRow.Delete()

            ' Retotal data after save - do this after delete
            If bolIsRepeat And intEmployeeKey > 0 Then
                CType(Me.BusLayer, Business.Payroll).TimeCardRefigureOvertime( _
                    Me.dcMainDataControl.EditDataSet.Tables(0), Me.dcMainDataControl.BatchKey, _
                    mbolProrateOvertime, CInt(mintTimeCardOvertimeCalculation), intEmployeeKey)
            End If

            ' Save
            Dim udtResult As NortaNix.UpdateResults = Me.BusLayer.SaveDataset(Me, Me.dcMainDataControl)

            ' A nonzero ErrorNumber leaves the deleted row state as it is and reports the business
            ' layer's message instead of starting a new entry.
            If udtResult.ErrorNumber <> 0 Then
                Me.StatusMessage("Error deleting record.", True, udtResult.ResultMessage)
            Else
                RecordNew(False, True)
            End If

        Catch expError As Exception
            Me.LogError(expError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")     ' log the error
        End Try

    End Sub

#End Region

#Region " Record New "

    ''' <summary>
    ''' Only the entry panel has a "new" record. ToolKey is not read, and in grid entry mode nothing
    ''' happens.
    ''' </summary>
    Protected Overrides Sub RecordNew(ByVal ToolKey As String)

        Try
            If dcMainDataControl.DataGroup = DataGroups.MainEntry.ToString() Then dcMainDataControl.DataNew(False, True)

        Catch expError As Exception
            Me.LogError(expError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")     ' log the error
        End Try

    End Sub

#End Region

#Region " Record Save "

    ''' <summary>
    ''' Two paths. Read-only users, Clear, grid entry mode, or a modal form that should close all go
    ''' to the base save. Otherwise it saves, starts a new entry and carries the employee and week
    ''' ending over, so the next line for the same employee needs only pay code and time. grdDetail
    ''' is hidden throughout and shown again in Finally, on the early exits too.
    ''' </summary>
    Protected Overrides Sub RecordSave(ByVal Clear As Boolean, ByVal Print As Boolean, ByVal OverrideClose As Boolean)

        Try
            ' Turn detail grid off during the save
            If dcMainDataControl.DataGroup = DataGroups.MainEntry.ToString() Then grdDetail.Visible = False

            ' Not a save and new
            If Me.ReadOnlyRights Or _
                    Clear Or _
                    dcMainDataControl.DataGroup <> DataGroups.MainEntry.ToString() Or _
                    (Me.Modal And Me.CloseIfModal) Then
                MyBase.RecordSave(Clear, Print, OverrideClose)
                Exit Sub
            End If

            ' Set the day to be carried to the next line entry
            mstrLastDay = txtDayOfWeek.TextBoxText

            ' Save entry
            If MaintSave(False, False, Clear) = DialogResult.Cancel Then Exit Sub

            ' Form busy
            FormBusy(True)

            ' Set new entry
            RecordNew(frmMaint.Tools.Save.ToString())

            ' Set default values in the data control for the 
            ' primary entry fields
            If InFormClosingFunctions Then Exit Sub

            ' Set employee ID and week ending from the previous entry
            Me.txtEmployeeKey.TextBoxText = txtEmployeeKey.PreviousText
            ' Carried values are written back as text and revalidated, so their lookups (employee
            ' name, week days) are resolved for the new entry.
            Me.txtEmployeeKey.ValidateControl(CType(1, SasControls.ValidationCodes))
            Me.txtWeekEnding.TextBoxText = Me.txtWeekEnding.PreviousText
            Me.txtWeekEnding.ValidateControl(CType(1, SasControls.ValidationCodes))

            ' Don't fire events
            txtPayCodeKey.ControlFocus()
            ' Marking the entry new but unchanged keeps the carried employee and week ending from
            ' counting as edits that would trigger a save prompt.
            dcMainDataControl.DataIsNew = True
            dcMainDataControl.DataIsChanged = False

        Catch expError As Exception
            Me.LogError(expError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")     ' log the error

        Finally
            FormBusy(False)

            ' Turn detail grid on after the save
            If dcMainDataControl.DataGroup = DataGroups.MainEntry.ToString() Then grdDetail.Visible = True
        End Try

    End Sub

#End Region

#Region " Save Additional "

    ''' <summary>
    ''' For main entries, overtime is refigured on the edit table before the base save. When a
    ''' stored, flagged row has moved to another employee, the old employee is refigured first, then
    ''' the current one. For example, with a row moved from employee 12 to 15, both 12 and 15 are
    ''' recalculated. The base save sits in Finally, so it runs even if a refigure throws.
    ''' </summary>
    Protected Overrides Sub SaveAdditional(ByVal e As SasControls.DataEventArgs)

        Try
            FormBusy(True, "Saving...")

            ' Retotal data before actually saving the data
            If dcMainDataControl.DataGroup = DataGroups.MainEntry.ToString() Then

                Dim intOriginalEmployeeKey As Integer

                If e.SelectedDataRow.RowState <> DataRowState.Added Then
                    ' Only deleted overtime must be refigured here - this is
                    ' actually the deletion of hours
                    intOriginalEmployeeKey = _
                        IntegerValue(e.SelectedDataRow(NortaNix.SU.Fields.EmployeeKey.ToString(), DataRowVersion.Original))

                    ' First see if the ID has changed and the record is for repeat entries
                    If intOriginalEmployeeKey <> IntegerValue(txtEmployeeKey.PrimaryKeyValue) And _
                            ToBoolean(e.SelectedDataRow(CType(2119, NortaNix.SU.Fields).ToString(), DataRowVersion.Original)) Then

                        ' Retotal data after save - do this after delete
                        CType(Me.BusLayer, Business.Payroll).TimeCardRefigureOvertime( _
                            e.EditDataSet.Tables(0), Me.dcMainDataControl.BatchKey, _
                            mbolProrateOvertime, CInt(mintTimeCardOvertimeCalculation), intOriginalEmployeeKey)

                    End If

                End If

                ' Refigure overtime for current ID
                CType(Me.BusLayer, Business.Payroll).TimeCardRefigureOvertime( _
                    e.EditDataSet.Tables(0), Me.dcMainDataControl.BatchKey, _
                    mbolProrateOvertime, CInt(mintTimeCardOvertimeCalculation), IntegerValue(txtEmployeeKey.PrimaryKeyValue))

            End If

        Catch expError As Exception
            Me.LogError(expError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")     ' log the error

        Finally
            MyBase.SaveAdditional(e)
        End Try

    End Sub

#End Region

#Region " Save Done "

    ''' <summary>
    ''' After the base handling, a main entry save stores the new primary key, sorts the detail grid
    ''' and activates the saved row, so the list follows what was just entered. Grid entry saves
    ''' only sort.
    ''' </summary>
    Protected Overrides Sub SaveDone(ByVal errorNumber As Integer, ByVal Message As String, ByVal ErrorDetail As String)

        Try
            MyBase.SaveDone(errorNumber, Message, ErrorDetail)

            If dcMainDataControl.DataGroup = DataGroups.MainEntry.ToString() Then
                mintLastSavedEntry = Me.dcMainDataControl.PrimaryKey

                ' Select entry based on key just saved
                With Me.grdDetail
                    GridSorts()
                    .ActiveRow = .SearchGrid(dcMainDataControl.PrimaryKeyName.ToString(), _
                        0, mintLastSavedEntry)
                End With

            Else
                GridSorts()
            End If

        Catch expError As Exception
            Me.LogError(expError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")     ' log the error
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Both grids sort by employee, week ending and day. For grdDetail the previous sort columns
    ''' are cleared first, and the last saved entry is reselected, because clearing and re-adding
    ''' sorts moves the active row.
    ''' </summary>
    Private Sub GridSorts()

        If dcMainDataControl.DataGroup = DataGroups.MainEntry.ToString() Then
            With grdDetail
                .DisplayLayout.Bands(0).SortedColumns.Clear()
                .SortedColumnsAdd(NortaNix.SU.Fields.EmployeeKey.ToString(), 0, False, True)
                .SortedColumnsAdd(NortaNix.SU.Fields.WeekEnding.ToString(), 0, False, True)
                .SortedColumnsAdd(NortaNix.SU.Fields.DayOfWeek.ToString(), 0, False, False)
                .ActiveRow = grdDetail.SearchGrid(dcMainDataControl.PrimaryKeyName.ToString(), _
                    -1, Me.mintLastSavedEntry)
            End With
        Else
            With Me.grdGridEntry
                .DisplayLayout.Bands(0).SortedColumns.Clear()
                .SortedColumnsAdd(NortaNix.SU.Fields.EmployeeKey.ToString(), 0, False, False)
                .SortedColumnsAdd(NortaNix.SU.Fields.WeekEnding.ToString(), 0, False, False)
                .SortedColumnsAdd(NortaNix.SU.Fields.DayOfWeek.ToString(), 0, False, False)
            End With
        End If

    End Sub

    ''' <summary>
    ''' Does nothing until the form reports itself loaded. Each call refreshes the group's search
    ''' data and sorts it. The entry tab either starts a new record or focuses the top control, and
    ''' shows the single-record tools (Save and Clear and Delete only with write rights). The grid
    ''' tab hides those tools, then computes totals and per-row leave balances.
    ''' </summary>
    Private Sub SetTabProperties( _
        ByVal DataGroup As DataGroups, ByVal DataNew As Boolean)

        Try
            ' If form is not loaded - exit from this sub
            If Not Me.Loaded() Then Exit Sub

            ' Refill the search controls because the reports procedure sorts most of the
            ' lookup values by Description and we need them to be sorted by Id
            dcMainDataControl.SearchDataViewRefresh(DataGroup.ToString())

            ' Sort search grids
            GridSorts()

            Select Case DataGroup
                Case DataGroups.MainEntry ' Individual Entries
                    ' Set data for new entry
                    If DataNew Then
                        dcMainDataControl.DataNew()
                    Else
                        Me.TopControl.ControlFocus()
                    End If

                    ' Set main menu
                    Me.barMenu.Tools(frmMaint.Tools.New.ToString()).SharedProps.Visible = True
                    Me.barMenu.Tools(frmMaint.Tools.Find.ToString()).SharedProps.Visible = True
                    Me.barMenu.Tools(frmMaint.Tools.SaveAndClear.ToString()).SharedProps.Visible = Not (Me.ReadOnlyRights)
                    Me.barMenu.Tools(frmMaint.Tools.Delete.ToString()).SharedProps.Visible = Not (Me.ReadOnlyRights)

                    ' Make first grid row active
                    If grdGridEntry.Rows.Count > 0 Then grdGridEntry.ActiveRow = grdGridEntry.Rows(0)

                Case DataGroups.GridEntry ' Grid Entry
                    ' Last saved entry is unimportant when viewing the grid
                    ' this is more important when viewing or maintaining a single
                    ' entry.
                    mintLastSavedEntry = 0

                    ' Set grid focus
                    grdGridEntry.Focus()

                    ' Set main menu
                    Me.barMenu.Tools(frmMaint.Tools.New.ToString()).SharedProps.Visible = False
                    Me.barMenu.Tools(frmMaint.Tools.Find.ToString()).SharedProps.Visible = False
                    Me.barMenu.Tools(frmMaint.Tools.SaveAndClear.ToString()).SharedProps.Visible = False
                    Me.barMenu.Tools(frmMaint.Tools.Delete.ToString()).SharedProps.Visible = False

                    EmployeeTotals()
                    Dim grdRow As UltraGridRow
                    ' Leave balances are figured for every grid row, not only the active one, so
                    ' every row carries its own balance.
                    For Each grdRow In grdGridEntry.Rows
                        LeaveBalances(grdGridEntry, grdRow)
                    Next

                    ' Make first grid row active
                    If grdGridEntry.Rows.Count > 0 Then grdGridEntry.ActiveRow = grdGridEntry.Rows(0)

                    ' Leave balances
                    LeaveBalances()

                    ' Turn of DataIsChanged
                    dcMainDataControl.DataIsChanged = False

            End Select

        Catch expError As Exception
            Me.LogError(expError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")     ' log the error
        End Try

    End Sub

#End Region

#Region " Tabs "

    ''' <summary>
    ''' Tab keys are parsed as DataGroups names and the new group is loaded with a fresh entry. This
    ''' also clears the busy state that the changing handler set.
    ''' </summary>
    Private Sub tcTimeCards_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) _
     Handles tcTimeCards.SelectedTabChanged

        ' Set tabs properties
        SetTabProperties( _
            CType( _
                [Enum].Parse(GetType(DataGroups), e.Tab.Key), DataGroups), True)

        ' Set form busy property to false
        FormBusy(False, "")

    End Sub

    ''' <summary>
    ''' Runs before the tab switch. Outside design mode and after the form has loaded, switching to
    ''' a different tab first offers to save. Cancel keeps the current tab, and any other answer
    ''' records the new tab index and shows busy until SelectedTabChanged finishes.
    ''' </summary>
    Private Sub tcTimeCards_SelectedTabChanging(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs) _
     Handles tcTimeCards.SelectedTabChanging

        ' There is a problem when showing the grdDetail and 
        ' there are no records to show so don't save when
        ' those things occur.
        If Me.DesignMode Then Exit Sub
        If Not e.Tab.Visible Then Exit Sub

        ' If form is not loaded - exit from this sub
        If Not Me.Loaded() Then Exit Sub

        Try
            ' Make sure tool is reset
            ToolClickValidation()

            Select Case e.Tab.Index

                ' intPrevTab holds the index of the tab last switched to. Reselecting the same tab
                ' skips the save prompt.
                Case intPrevTab
                    ' Do nothing

                Case Else
                    ' Always clear messages
                    StatusMessage("")

                    ' Save data if allowed
                    Select Case MaintSave(True, False, False)

                        Case DialogResult.Yes
                            intPrevTab = e.Tab.Index
                            FormBusy(True, "Loading")

                        Case DialogResult.Cancel
                            e.Cancel = True
                            Exit Sub

                        Case Else
                            intPrevTab = e.Tab.Index
                            FormBusy(True, "Loading")
                    End Select

            End Select

        Catch expError As Exception
            Me.LogError(expError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")     ' log the error
        End Try

    End Sub

#End Region

#Region " Controls "

#Region " Employee Key "

    ''' <summary>
    ''' Returning focus to the employee box offers to save the current entry, so the next employee
    ''' typed starts from saved data. Both the local static flag and mbolValidationEmployeeKey block
    ''' reentry. The flag is reset in Finally, which also runs on each early Exit Sub inside the
    ''' Try.
    ''' </summary>
    Private Sub txtEmployeeKey_TextBoxGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtEmployeeKey.TextBoxGotFocus

        ' The purpose of the is sub is to save record on got focus - reason is that
        ' the validated record may get changed when the record data is shown.

        ' This would not map with the controls entered

        ' All coded events will have InMaintEvents set to true
        ' and no validation is done for the data.

        Static mbolInDataSave As Boolean

        If mbolInDataSave Or mbolValidationEmployeeKey Then Exit Sub

        Try
            ' Set in maint events to avoid calling the events twice
            mbolInDataSave = True

            ' Exit if in designing a form
            If Me.DesignMode Then Exit Sub

            ' Exit if there is no form data loaded
            If dcMainDataControl.InDataEditEvents Then Exit Sub

            ' Exit if the form data has not been loaded yet
            If Not Me.bolFormDataIsLoaded Then Exit Sub

            ' Exit if the form is being closed
            If Me.FormIsClosing Then Exit Sub

            ' Exit if toolclickevents are running - if so toolclick events
            ' are resonsible for running the saves.
            If Me.bolInToolClickEvents Then Exit Sub

            ' If the form is canceled then exit
            If Me.FormCanceled Then Exit Sub

            ' Unlike the other MaintSave calls, this one passes MessageBoxButtons.YesNo, so the
            ' prompt offers no Cancel.
            MaintSave(True, False, MessageBoxButtons.YesNo, False)

        Catch expError As Exception
            Me.LogError(expError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")     ' log the error

        Finally
            mbolInDataSave = False
        End Try

    End Sub

    ''' <summary>
    ''' When a stored entry's employee key no longer matches its original value, the form starts a
    ''' new entry with RecordNew, puts the typed employee back, carries the week ending and focuses
    ''' the pay code. For example, editing an entry of employee 12 and typing 15 begins a new entry
    ''' for 15. It then filters grdDetail, reloads pay codes, checks the basis, updates leave
    ''' balances and references.
    ''' </summary>
    Private Sub txtEmployeeKey_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) _
        Handles txtEmployeeKey.TextBoxValidated

        If mbolValidationEmployeeKey Then Exit Sub

        Try
            ' Mark that the procedure is in there to avoid mutually
            '   recursive loops with the TextBoxGotFocus event
            mbolValidationEmployeeKey = True

            ' Save entry if for a different ID
            If Not dcMainDataControl.DataIsNew Then
                If IntegerValue(txtEmployeeKey.PrimaryKeyValue) <> _
                        IntegerValue(dcMainDataControl.EditDataRow(NortaNix.SU.Fields.EmployeeKey.ToString(), DataRowVersion.Original)) Then
                    ' The typed text is kept aside because RecordNew clears the box.
                    Dim strEmployeeKey As String = txtEmployeeKey.TextBoxText

                    ' Save entry and set preserve data items to false
                    RecordNew(frmMaint.Tools.Save.ToString())

                    Me.txtEmployeeKey.TextBoxText = strEmployeeKey
                    txtEmployeeKey.ValidateControl(CType(1, SasControls.ValidationCodes))
                    Me.txtWeekEnding.TextBoxText = Me.txtWeekEnding.PreviousText
                    txtPayCodeKey.ControlFocus()
                    dcMainDataControl.DataIsNew = True
                End If
            End If

            ' Set grid filter for only unsaved entries
            grdDetail.ColumnFilterAdd(NortaNix.SU.Fields.EmployeeKey.ToString(), _
                0, CType(7, Infragistics.Win.UltraWinGrid.FilterComparisionOperator), txtEmployeeKey.TextBoxText, True)

            ' Set pay code search data view
            PayCodeSearchDataView(txtEmployeeKey, txtPayCodeKey)

            ' Get time card basis type and Refill time fields if it has changed
            If SetTimeCardBasisChanged() Then TimeValidated()

            ' Set leave balances
            LeaveBalances()

            ' Fill references
            sbRefs.Panels(RefsPanels.EmployeeName.ToString()).Text = _
                "Employee Name: " & _
                    txtEmployeeKey.ValidationMessageReference

            sbRefs.Panels(1).Text = _
                "Pay Code Description: " & _
                    txtPayCodeKey.ValidationMessageReference

        Catch expError As Exception
            Me.LogError(expError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")     ' log the error

        Finally
            mbolValidationEmployeeKey = False
        End Try

    End Sub

    ''' <summary>
    ''' Works only when an employee key is present. It looks up the basis for the employee together
    ''' with the wage key of the selected pay code row. If that differs from mintTimeCardBasisType,
    ''' it caches the new value, sets decimal time on both time boxes only for DecimalTime, and
    ''' returns True. Otherwise it returns False.
    ''' </summary>
    Private Function SetTimeCardBasisChanged() As Boolean
    
        Try
            If txtEmployeeKey.PrimaryKeyValue IsNot DBNull.Value Then
                Dim dtr As DataRow
                dtr = Me.BusLayer.GetDataRow(CType(97, NortaNix.SU.Procedures.LookUp).ToString(), _
                    New System.Data.SqlClient.SqlParameter() { _
                            New SqlParameter("@EmployeeKey", txtEmployeeKey.PrimaryKeyValue), _
                            New SqlParameter("@EmployeeWageKey", txtPayCodeKey.SearchDataRowField(NortaNix.SU.Fields.EmployeeWageKey.ToString(), False))})

                Dim intTimeCardBasisType As Integer = _
                    IntegerValue(dtr, NortaNix.SU.Fields.TimeCardBasis.ToString())

                If intTimeCardBasisType <> mintTimeCardBasisType Then
                    If intTimeCardBasisType <> mintTimeCardBasisType Then
                        Try
                            mintTimeCardBasisType = CType(intTimeCardBasisType, NortaNix.SU.LookUpValues.TimeCardBasiss)
                            If mintTimeCardBasisType = NortaNix.SU.LookUpValues.TimeCardBasiss.DecimalTime Then
                                txtTimeIn.DecimalTime = True
                                txtTimeOut.DecimalTime = True
                            Else
                                txtTimeIn.DecimalTime = False
                                txtTimeOut.DecimalTime = False
                            End If
                            Return True
                        Catch
                            ' A failure while applying the basis is shown as a validation message
                            ' on the employee box rather than being logged.
                            txtEmployeeKey.ValidationChange("Can't find Time Card Basis for this employee.", "", CType(8, SasControls.ValidationCodes))
                        End Try
                    End If
                End If
            End If

        Catch expError As Exception
            Me.LogError(expError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")     ' log the error
        End Try

        ' Returning Nothing from a Boolean function yields False, which callers treat as "basis
        ' unchanged".
        Return Nothing

    End Function

#End Region

#Region " Hours "

    ''' <summary>
    ''' The order matters: EmployeeTotals adds the on-screen overtime value, so OverTimeHours must
    ''' fill that box first.
    ''' </summary>
    Private Sub txtHours_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) _
        Handles txtHours.TextBoxValidated

        ' Set ovetime
        OverTimeHours()

        ' Set employee totals values
        EmployeeTotals()

        ' Set leave balances
        LeaveBalances()

    End Sub

#End Region

#Region " Pay Code Key "

    ''' <summary>
    ''' For a valid pay code, the overtime checkbox takes the pay code's flag unless it is set to
    ''' repeat from the previous entry. A warning appears when both the employee rate and the
    ''' default rate are zero. The basis is checked again because the lookup depends on the pay
    ''' code's wage key. The description panel is updated even for an invalid code.
    ''' </summary>
    Private Sub txtPayCodeKey_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) _
        Handles txtPayCodeKey.TextBoxValidated

        Try
            ' Set pay code for pay _code changes
            If txtPayCodeKey.IsValid Then
                ' Set subject to over time if not repeating and the pay codes are
                '   different
                If Not chkSubjectToOvertime.Repeat Then
                    chkSubjectToOvertime.Checked = _
                        BooleanValue(txtPayCodeKey.SearchDataRow, _
                            CType(2119, NortaNix.SU.Fields).ToString())
                End If

                ' Check the employee and pay codes rate to determine actual pay
                If (DecimalValue(txtPayCodeKey.SearchDataRow, _
                            NortaNix.SU.Fields.EmployeeRate.ToString()) = 0 And _
                        DecimalValue(txtPayCodeKey.SearchDataRow, _
                            CType(682, NortaNix.SU.Fields).ToString()) = 0) Then

                    txtPayCodeKey.ValidationChange("", _
                        "There is no pay rate for this pay code.", CType(13, SasControls.ValidationCodes), True)

                End If

                ' Use the employee key correctly
                SetTimeCardBasisChanged()

                ' Set leave balances
                LeaveBalances()
            End If

            ' Fill references
            sbRefs.Panels(1).Text = _
                "Pay Code Description: " & _
                    txtPayCodeKey.ValidationMessageReference

        Catch expError As Exception
            Me.LogError(expError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")     ' log the error
        End Try

    End Sub

#End Region

#Region " Week Ending "

    ''' <summary>
    ''' An empty week ending skips the recalculation. Otherwise the day list is rebuilt first, so
    ''' that overtime filtered by day uses the right week.
    ''' </summary>
    Private Sub txtWeekEnding_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) _
        Handles txtWeekEnding.TextBoxValidated

        If txtWeekEnding.TextBoxText <> "" Then
            WeekDaysDataView()
            OverTimeHours()
            EmployeeTotals()
            LeaveBalances()
        End If

    End Sub

#End Region

#Region " Subjec to overtime "

    ''' <summary>
    ''' Only user changes to the checkbox recompute overtime and totals. Leave balances are not
    ''' recomputed here.
    ''' </summary>
    Private Sub chkSubjectToOvertime_CheckStateChangedByUser(ByVal Sender As System.Object, ByVal e As System.EventArgs) _
        Handles chkSubjectToOvertime.CheckStateChangedByUser

        ' Overtime hours
        OverTimeHours()

        ' Set employee totals values
        EmployeeTotals()

    End Sub

#End Region

#End Region

#Region " Time "

    ''' <summary>
    ''' Handles three validation events and is also called directly when the basis changes; Visual
    ''' Basic allows a handler with no parameters. Hours are computed only when the employee and
    ''' both times are valid and both time texts are non-empty. They come from the in and out times
    ''' minus the break minutes, in decimal or clock form according to the basis.
    ''' </summary>
    Private Sub TimeValidated() _
        Handles txtBreakMinutesToSubtract.TextBoxValidated, txtTimeOut.TextBoxValidated, txtTimeIn.TextBoxValidated

        Try
            ' Set hours based on pay code
            If txtEmployeeKey.IsValid And _
                    txtTimeIn.IsValid And _
                    txtTimeOut.IsValid And _
                    txtTimeIn.TextBoxText <> "" And _
                    txtTimeOut.TextBoxText <> "" Then
                txtHours.NewData(EVDEREL.EVDERELDates.TimeDifference( _
                    txtTimeIn.TextBoxText, txtTimeOut.TextBoxText, txtBreakMinutesToSubtract.TextBoxValue, mintTimeCardBasisType = NortaNix.SU.LookUpValues.TimeCardBasiss.Decimal, txtTimeIn.TimeCardTimeDisplay.ToString()), CType(12, SasControls.ValidationCodes))

                ' Set ovetime
                OverTimeHours()

                ' Set employee totals values
                EmployeeTotals()

                ' Set leave balances
                LeaveBalances()
            End If

        Catch expError As Exception
            Me.LogError(expError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")     ' log the error
        End Try
    End Sub

#End Region

#Region " Overtime "

    ''' <summary>
    ''' Figures the overtime for the entry on screen from the employee's other flagged entries in
    ''' the same week (PayWeek) or on the same day (DayWeek). It compares the hours above the 40 or
    ''' 8 hour threshold with the overtime already on file, and sets the overtime box and a
    ''' validation note accordingly.
    ''' </summary>
    Private Sub OverTimeHours()

        Const cdecStandardHoursPerDay As Decimal = CDec(8)
        Const cdecStandardHoursPerWeek As Decimal = CDec(40)
        Dim decMaximumOvertimeHours As Decimal
        Dim decRegularHours As Decimal
        Dim decTotalOvertimeHours As Decimal
        Dim decTotalHours As Decimal
        Dim strDayFilter As String
        Dim dvTotalFigures As DataView
        Dim strOvertimeMessage As String
        Dim udt As SasControls.ValidationCodes

        Try
            If txtEmployeeKey.IsValid() AndAlso txtWeekEnding.IsValid() Then

                ' With both times valid the calculation goes on. Otherwise any time text, or zero
                ' hours, gives zero overtime. Hours typed with no times at all still go through
                ' the calculation.
                If txtTimeIn.IsValid() AndAlso txtTimeOut.IsValid() Then
                ElseIf txtTimeIn.TextBoxText <> "" OrElse txtTimeOut.TextBoxText <> "" OrElse txtHours.TextBoxValue = 0 Then
                    txtOvertimeHours.NewData(0, CType(12, SasControls.ValidationCodes))
                    Exit Sub
                End If

                decMaximumOvertimeHours = cdecStandardHoursPerWeek
                ' Get DataView and DataFilter which calculates total hours for the week <> day
                Dim [paramArray]() As SqlParameter = Nothing
                [paramArray] = New SqlParameter() {New SqlParameter("@WeekEnding", txtWeekEnding.DateValue), New SqlParameter("@EmployeeKey", txtEmployeeKey.PrimaryKeyValue)}
                dvTotalFigures = _
                    BusLayer.GetDataView(CType(452, NortaNix.SU.Procedures.Search).ToString(), [paramArray])

                ' Counts only rows whose flag column equals 1, and leaves out the row whose key
                ' equals the data control's primary key, so the entry being edited is counted
                ' once, through its on-screen hours.
                strDayFilter = CType(2119, NortaNix.SU.Fields).ToString() & _
                    " = 1  And Not " & CType(2210, NortaNix.SU.Fields).ToString() & _
                    " = " & dcMainDataControl.PrimaryKey.ToString()

                If mintTimeCardOvertimeCalculation = NortaNix.SU.LookUpValues.TimeCardOvertimeCalculations.DayWeek Then
                    strDayFilter &= " And " & NortaNix.SU.Fields.DayOfWeek.ToString() & " = " & Convert.ToInt32(txtDayOfWeek.TextBoxValue).ToString()
                    decMaximumOvertimeHours = cdecStandardHoursPerDay
                End If

                ' Totals below are taken from the table with the filter string, so this RowFilter
                ' matters only for dvTotalFigures.Count in the prorate check.
                dvTotalFigures.RowFilter = strDayFilter

                ' Calculate leave balance
                decRegularHours = EVDERELData.DataTableTotal(dvTotalFigures.Table, strDayFilter, NortaNix.SU.Fields.Hours.ToString())
                decTotalOvertimeHours = EVDERELData.DataTableTotal(dvTotalFigures.Table, strDayFilter, NortaNix.SU.Fields.OvertimeHours.ToString())

                ' Calculate new week total hours
                decTotalHours = decRegularHours - decMaximumOvertimeHours
                If chkSubjectToOvertime.Checked Then decTotalHours += txtHours.TextBoxValue

                strOvertimeMessage = ""
                udt = CType(12, SasControls.ValidationCodes)
                ' And binds tighter than Or here. With no overtime on file and no excess, or with
                ' the file already matching the excess, overtime is 0 with no note. If 3 hours are
                ' on file against an excess of 2, overtime is 0 with the refigure note.
                If decTotalOvertimeHours = 0 And decTotalHours <= 0 Or _
                        decTotalOvertimeHours = decTotalHours Then
                    txtOvertimeHours.NewData(0, CType(12, SasControls.ValidationCodes))
                ElseIf decTotalOvertimeHours > decTotalHours Then
                    txtOvertimeHours.NewData(0, CType(13, SasControls.ValidationCodes))
                    strOvertimeMessage = "Overtime on file will be refigured on save"
                    udt = CType(13, SasControls.ValidationCodes)
                Else
                    ' Otherwise the excess exceeds what is on file. An unchecked entry still adds
                    ' no overtime. A checked one takes the difference, e.g. an excess of 5 with 2
                    ' on file gives 3, plus the prorate note when prorating and other flagged rows
                    ' exist.
                    If Not (chkSubjectToOvertime.Checked) Then
                        ' If there is no overtime and the pay code is not subject to 
                        ' overtime then set the overtime hours to the filtered total
                        ' and set the overtime as the hours for the entry on screen
                        txtOvertimeHours.NewData(0, CType(12, SasControls.ValidationCodes))
                    Else
                        ' Set the overtime and regular hours 
                        txtOvertimeHours.NewData( _
                            decTotalHours - decTotalOvertimeHours, _
                            CType(13, SasControls.ValidationCodes))
                        If mbolProrateOvertime And dvTotalFigures.Count > 0 Then
                            strOvertimeMessage = "Overtime on file will be prorated on save"
                            udt = CType(13, SasControls.ValidationCodes)
                        End If
                    End If
                End If

                ' Set time card basis type                   
                txtOvertimeHours.ValidationChange("", strOvertimeMessage, udt, True)

                Exit Sub

            End If

            ' Set overtime as zero - this would set it from the original
            ' value as a deletion
            txtOvertimeHours.NewData(0, CType(12, SasControls.ValidationCodes))

        Catch expError As Exception
            Me.LogError(expError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")     ' log the error
        End Try
    End Sub

#End Region

#Region " Employee Totals "

    ''' <summary>
    ''' Fills the total panels for the active context. In grid entry mode it sums the active row's
    ''' employee in the grid table. On the entry panel it sums the search table for the employee,
    ''' excluding the entry being edited, and adds the on-screen hours and overtime. For example, 30
    ''' saved hours with 2 overtime plus 8 and 1 on screen show 38 and 3.
    ''' </summary>
    Private Sub EmployeeTotals()

        Dim decTotalHours As Decimal
        Dim decOvertimeHours As Decimal
        Dim strFilter As String
        Dim decFilteredTotalHours As Decimal
        Dim decFilteredOvertimeHours As Decimal

        Try
            Select Case dcMainDataControl.DataGroup
                Case DataGroups.GridEntry.ToString()
                    If grdGridEntry.ActiveRow Is Nothing OrElse _
                            grdGridEntry.ActiveRow.Cells(NortaNix.SU.Fields.EmployeeKey.ToString()).Value Is DBNull.Value Then
                        EmployeeTotals(0, 0)
                        Exit Sub
                    End If
                    strFilter = NortaNix.SU.Fields.EmployeeKey.ToString() & _
                            " = " & grdGridEntry.ActiveRow.Cells(NortaNix.SU.Fields.EmployeeKey.ToString()).Value.ToString()

                    decTotalHours = EVDERELData.DataTableTotal(Me.grdGridEntry.DataView.Table, strFilter, NortaNix.SU.Fields.Hours.ToString())
                    decOvertimeHours = EVDERELData.DataTableTotal(Me.grdGridEntry.DataView.Table, strFilter, NortaNix.SU.Fields.OvertimeHours.ToString())

                    EmployeeTotals(decTotalHours, decOvertimeHours)

                Case DataGroups.MainEntry.ToString()
                    If txtEmployeeKey.PrimaryKeyValue Is DBNull.Value Then
                        EmployeeTotals(0, 0)
                    Else

                        strFilter = NortaNix.SU.Fields.EmployeeKey.ToString() & _
                            " = " & txtEmployeeKey.PrimaryKeyValue.ToString() & _
                            " And Not " & CType(2210, NortaNix.SU.Fields).ToString() & _
                            " = " & dcMainDataControl.PrimaryKey.ToString()

                        decFilteredTotalHours = _
                            EVDERELData.DataTableTotal(Me.dcMainDataControl.SearchDataView.Table, strFilter, _
                                NortaNix.SU.Fields.Hours.ToString()) + _
                            CDec(txtHours.TextBoxValue)

                        decFilteredOvertimeHours = _
                            EVDERELData.DataTableTotal(Me.dcMainDataControl.SearchDataView.Table, strFilter, _
                                NortaNix.SU.Fields.OvertimeHours.ToString()) + _
                            CDec(txtOvertimeHours.TextBoxValue)

                        EmployeeTotals(decFilteredTotalHours, decFilteredOvertimeHours)
                    End If

            End Select
        Catch expError As Exception
            Me.LogError(expError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")     ' log the error
        End Try

    End Sub

    ''' <summary>
    ''' Sums every row of the given employee in the search table, without excluding the current
    ''' entry, and adds the on-screen values. Navigation uses it to total the employee just moved
    ''' to.
    ''' </summary>
    Private Sub EmployeeTotals(ByVal EmployeeKey As Integer)

        Dim strFilter As String
        Dim decTotalHours As Decimal
        Dim decTotalOvertimeHours As Decimal

        strFilter = NortaNix.SU.Fields.EmployeeKey.ToString() & _
            " = " & EmployeeKey.ToString()

        ' Filtered Totals
        decTotalHours = EVDERELData.DataTableTotal(Me.dcMainDataControl.SearchDataView.Table, strFilter, _
                NortaNix.SU.Fields.Hours.ToString()) + _
                CDec(txtHours.TextBoxValue)

        decTotalOvertimeHours = EVDERELData.DataTableTotal(Me.dcMainDataControl.SearchDataView.Table, strFilter, _
                NortaNix.SU.Fields.OvertimeHours.ToString()) + _
                CDec(txtOvertimeHours.TextBoxValue)

        EmployeeTotals(decTotalHours, decTotalOvertimeHours)

    End Sub

    ''' <summary>
    ''' "###,##0.00##" shows two to four decimals with thousands separators: 1234.5 becomes
    ''' "1,234.50" and 7.125 stays "7.125".
    ''' </summary>
    Private Sub EmployeeTotals(ByVal TotalHours As Decimal, ByVal Overtime As Decimal)

        sbTotals.Panels(0).Text = "Total Hours: " & TotalHours.ToString("###,##0.00##")
        sbTotals.Panels(1).Text = "Overtime Hours: " & Overtime.ToString("###,##0.00##")

    End Sub

#End Region

#Region " Leave Balances "

    ''' <summary>
    ''' Always passes the MainEntry group name with the week ending, employee, pay code, hours box
    ''' and entry grid, so the base routine computes balances and fills the two leave balance panels
    ''' of sbTotals.
    ''' </summary>
    Protected Overloads Sub LeaveBalances()

        MyBase.LeaveBalances(DataGroups.MainEntry.ToString(), _
            Me.txtWeekEnding.DateValue(), Me.txtEmployeeKey, Me.txtPayCodeKey, _
            Me.txtHours, Me.grdGridEntry, sbTotals, TotalsPanels.LeaveBalance, TotalsPanels.MainLeaveBalance)

    End Sub

#End Region

#Region " Set Validation Information "

    ''' <summary>
    ''' Accepts only an array of exactly four items (upper bound 3): pay code description, pay code
    ''' repeat flag, employee name, employee repeat flag. It turns them into the leave balance
    ''' message. Other objects or sizes are ignored, and a failed cast is logged.
    ''' </summary>
    Public Overrides Sub SetValidationInformation(ByVal ValidationObject As Object)

        Try
            If TypeOf ValidationObject Is Array Then
                Dim astrValidationInformation As Object() = CType(ValidationObject, Object())

                If astrValidationInformation.GetUpperBound(0) = 3 Then
                    Dim strPayCodeDescription As String = _
                        astrValidationInformation(0).ToString()
                    Dim bolPayCodeIsRepeat As Boolean = _
                        CType(astrValidationInformation(1), Boolean)
                    Dim strEmployeeName As String = _
                        astrValidationInformation(2).ToString()
                    Dim bolEmployeeIsRepeat As Boolean = _
                        CType(astrValidationInformation(3), Boolean)

                    LeaveBalanceMessage( _
                        strPayCodeDescription, _
                        strEmployeeName, _
                        bolPayCodeIsRepeat, _
                        bolEmployeeIsRepeat, sbTotals, _
                        TotalsPanels.LeaveBalance, TotalsPanels.MainLeaveBalance)

                End If

            End If

        Catch expError As Exception
            Me.LogError(expError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")     ' log the error
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Rows marked NoEdit in the search grid cannot be opened for editing. Selecting one is
    ''' ignored.
    ''' </summary>
    Protected Overrides Sub MainGridSearchSelected(ByVal e As SasControls.GridEventArgs)

        Try
            If e.Row.Activation = Activation.NoEdit Then Exit Sub
            MyBase.MainGridSearchSelected(e)
        Catch expError As Exception
            Me.LogError(expError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")     ' log the error
        End Try
    End Sub

#Region " Grid Entry "

    ''' <summary>
    ''' Moving to another grid row refreshes totals, leave balances and the reference panels for
    ''' that row's employee and pay code.
    ''' </summary>
    Private Sub grdGridEntry_AfterRowActivate(ByVal sender As Object, ByVal e As EventArgs) _
        Handles grdGridEntry.AfterRowActivate

        ' Set employee totals values
        EmployeeTotals()

        LeaveBalances()

        ' References
        GridReferences()

    End Sub

    ''' <summary>
    ''' For the delete button, after confirmation, the employee key is read before the row goes
    ''' away. An add row is only canceled. A stored row is deleted and the grid is marked changed.
    ''' That employee's overtime is then refigured on the grid table when the key is positive.
    ''' </summary>
    Private Sub grdGridEntry_ButtonClicked(ByVal sender As Object, ByVal e As SasControls.GridEventArgs) _
        Handles grdGridEntry.ButtonClicked

        Try
            ' Delete
            If e.Operation = CType(7, SasControls.ButtonPressed) Then
                If Windows.Forms.MessageBox.Show("Delete this row?", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                    Exit Sub
                End If
                Dim intDeletedEmployeeKey As Integer = _
                    IntegerValue(e.Row.Cells(NortaNix.SU.Fields.EmployeeKey.ToString()).Value)
                If e.Row.IsAddRow Then
                    e.Row.CancelUpdate()
                Else
                    e.Row.Delete(False)
                    grdGridEntry.DataIsChanged(True) = True
                End If
                If intDeletedEmployeeKey > 0 Then
                    CType(Me.BusLayer, Business.Payroll).TimeCardRefigureOvertime( _
                        Me.grdGridEntry.DataView.Table, Me.dcMainDataControl.BatchKey, _
                        mbolProrateOvertime, CInt(mintTimeCardOvertimeCalculation), intDeletedEmployeeKey)
                End If
            End If

        Catch expError As Exception
            Me.LogError(expError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")     ' log the error
        End Try

    End Sub

    ''' <summary>
    ''' Cell edits refresh totals and references but not leave balances. Those are refreshed on row
    ''' activation.
    ''' </summary>
    Private Sub grdGridEntry_CellValidated(ByVal Sender As Object, ByVal e As SasControls.GridEventArgs) _
        Handles grdGridEntry.CellValidated

        ' Set employee totals values
        EmployeeTotals()

        ' References
        GridReferences()

    End Sub

    ''' <summary>
    ''' The employee panel shows first and last name from the employee drop-down's matching row. The
    ''' pay code text comes from the pay code drop-down row, falling back to a second description
    ''' column when the first is empty.
    ''' </summary>
    Private Sub GridReferences()

        Dim dtrRef As DataRow = _
            GridDropDownReference(grdGridEntry, NortaNix.SU.Fields.EmployeeKey)
        sbRefs.Panels(RefsPanels.EmployeeName.ToString()).Text = _
            "Employee Name: " & _
                StringValue(dtrRef, NortaNix.SU.Fields.FirstName.ToString()) & _
                " " & _
                StringValue(dtrRef, NortaNix.SU.Fields.LastName.ToString())
        dtrRef = GridDropDownReference(grdGridEntry, NortaNix.SU.Fields.PayCodeKey)

        Dim strPayCodeDescription As String = _
            StringValue(dtrRef, CType(429, NortaNix.SU.Fields).ToString())
        If strPayCodeDescription = "" Then _
            strPayCodeDescription = StringValue(dtrRef, CType(1524, NortaNix.SU.Fields).ToString())
        sbRefs.Panels(RefsPanels.PayCodeDescription.ToString()).Text = _
            "Pay Code Description: " & strPayCodeDescription

    End Sub

    ''' <summary>
    ''' Resolves the cell's value list. Only when it is an SuGridDropDown does it return the
    ''' drop-down row matching the cell value. Any other case, and any exception, gives Nothing.
    ''' </summary>
    Private Function GridDropDownReference(ByVal grd As SuGrid, ByVal ColumnKey As NortaNix.SU.Fields) As DataRow

        Try
            If grd.ActiveRow IsNot Nothing Then
                If TypeOf grdGridEntry.ActiveRow.Cells(ColumnKey.ToString()).ValueListResolved Is SuGridDropDown Then
                    Dim ddg As SuGridDropDown _
                            = CType(grdGridEntry.ActiveRow.Cells(ColumnKey.ToString()).ValueListResolved, SuGridDropDown)
                    Return ddg.SelectedDataRow(grdGridEntry.ActiveRow.Cells(ColumnKey.ToString()).Value)
                End If
            End If

        Catch expError As Exception
            ' Do Nothing
        End Try

        Return Nothing

    End Function

#End Region

#Region " Printing "

    ''' <summary>
    ''' Prints grdDetail when the individual entry tab is active, and the entry grid otherwise.
    ''' </summary>
    Protected Overrides Sub PrintGrid()

        If tcTimeCards.ActiveTab.Key = tpIndividualEntry.Tab.Key Then
            PrintGrid(New SuGrid() {grdDetail})
        Else
            PrintGrid(New SuGrid() {grdGridEntry})
        End If

    End Sub

#End Region


    ''' <summary>
    ''' New and Filter go straight to the base. Other moves save first on the entry panel, remove
    ''' the employee filter so the whole batch can be navigated, move the active row (stepping
    ''' between group-by rows when grouped), then start a new entry and filter grdDetail to the
    ''' newly reached employee. In grid entry mode an add row allows only Previous, which steps off
    ''' it.
    ''' </summary>
    Protected Overrides Sub Navigation(ByVal ToolKey As String, ByVal MainGrid As SasControls.SuGrid, ByVal UltraCombo As Infragistics.Win.UltraWinGrid.UltraCombo, ByVal DataControl As SasControls.SuDataControl)

        ' This is overriden so that the filters are removed from the main data grid - this 
        '   is so that the ID changed is found. Once a save is executed then the filter is 
        '   set for the new entries. The grid then does not show them. The navigation is 
        '   then launched from the grid and the wrong ID is used.  Removing the filter fixes 
        '   this problem.

        If ToolKey = frmMaint.Tools.New.ToString() Or _
                ToolKey = frmMaint.Tools.Filter.ToString() Then
            MyBase.Navigation(ToolKey, MainGrid, UltraCombo, DataControl)
            Exit Sub
        End If

        Try
            Dim tgrd As SasControls.SuGrid

            Application.DoEvents()

            ' Save entry
            Select Case dcMainDataControl.DataGroup

                Case DataGroups.MainEntry.ToString()
                    If MaintSave(True, True, False) = DialogResult.Cancel Then Exit Sub
                    tgrd = grdDetail
                    tgrd.Visible = False
                    ' Without clearing the filter, only the current employee's rows would be
                    ' reachable, and First or Last would stop within them.
                    grdDetail.ColumnFiltersClear(0)
                    Application.DoEvents()
                    If tgrd.ActiveRow Is Nothing Then
                        ' With no active row, ToolKeyNavigation supplies the key to use instead of
                        ' the requested move.
                        ToolKey = ToolKeyNavigation(ToolKey)
                    End If

                Case Else
                    tgrd = grdGridEntry
                    If tgrd.Rows.Count = 0 Then Exit Sub
                    If tgrd.ActiveRow Is Nothing Then tgrd.ActiveRow = tgrd.Rows(0)

                    ' This is to accommodate the bug with navigation using tabs
                    If tgrd.ActiveRow.IsAddRow Then
                        ' Don't save, this would save the most recent entry on the entry row
                        If ToolKey = frmMaint.Tools.Previous.ToString() Then
                            tgrd.PerformAction(CType(17, UltraGridAction))

                            ' The add row is no longer active and we exit the 
                            ' navigation sub
                            Exit Sub

                        ElseIf ToolKey = frmMaint.Tools.Next.ToString() Then
                            ' Exit the navigation and don't allow any action
                            Exit Sub

                        End If
                    End If

            End Select

            ' No active row
            If tgrd.Rows.Count = 0 Then Exit Sub

            Select Case ToolKey

                Case frmMaint.Tools.First.ToString()
                    ' With group-by rows the top-level rows are groups, so First and Last activate
                    ' the row returned by GetChildRow for the first or last group.
                    tgrd.ActiveRow = tgrd.GetChildRow(tgrd.DisplayLayout.Rows(0))

                Case frmMaint.Tools.Last.ToString()
                    tgrd.ActiveRow = tgrd.GetChildRow(tgrd.DisplayLayout.Rows(tgrd.DisplayLayout.Rows.Count - 1))

                Case frmMaint.Tools.Next.ToString()
                    If tgrd.ActiveRow.HasParent Or tgrd.ActiveRow.HasChild Then
                        ' Changed from a group by row
                        Dim rwParent As UltraGridRow
                        ' Inside a group, Next moves to the following group-by row and activates
                        ' its child row. When there is no following group it stays with the
                        ' current group.
                        rwParent = tgrd.GetParentRow(tgrd.ActiveRow)
                        If rwParent.HasNextSibling Then
                            rwParent = rwParent.GetSibling(SiblingRow.Next)
                        End If
                        tgrd.ActiveRow = tgrd.GetChildRow(rwParent)
                    Else ' Regular next row
                        tgrd.PerformAction(CType(18, UltraGridAction))
                    End If

                Case frmMaint.Tools.Previous.ToString()
                    If tgrd.ActiveRow.HasParent Or tgrd.ActiveRow.HasChild Then
                        ' Changed from a group by row
                        Dim rwParent As UltraGridRow
                        rwParent = tgrd.GetParentRow(tgrd.ActiveRow)
                        If rwParent.HasPrevSibling Then
                            rwParent = rwParent.GetSibling(SiblingRow.Previous)
                        End If
                        tgrd.ActiveRow = tgrd.GetChildRow(rwParent)
                    Else ' Regular previous row
                        tgrd.PerformAction(CType(17, UltraGridAction))
                    End If

            End Select

            If dcMainDataControl.DataGroup = DataGroups.MainEntry.ToString() Then
                ' Reset data and find reference to the first key field
                ' which is used to identify the navigation time cards
                ' and then filter for that only
                Dim strEmployeeKey As String = _
                    EVDEREL.EVDERELStrings.ToString(grdDetail.ActiveRow.Cells(NortaNix.SU.Fields.EmployeeKey.ToString()).Text)

                ' A new entry is started here, so navigation shows the employee's rows in
                ' grdDetail rather than loading the reached row into the panel.
                dcMainDataControl.DataNew()

                ' Set filter only for this employee
                grdDetail.ColumnFilterAdd(NortaNix.SU.Fields.EmployeeKey.ToString(), _
                    0, CType(7, Infragistics.Win.UltraWinGrid.FilterComparisionOperator), strEmployeeKey, True)

                ' Show the data grid
                tgrd.Visible = True

                ' Set employee totals
                EmployeeTotals(IntegerValue(grdDetail.ActiveRow.Cells(NortaNix.SU.Fields.EmployeeKey.ToString()).Value))
            End If

        Catch expError As Exception
            Me.LogError(expError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")     ' log the error

        Finally
            ' Show the detail grid again if it was hidden for navigation
            If dcMainDataControl.DataGroup = DataGroups.MainEntry.ToString() Then grdDetail.Visible = True

        End Try

    End Sub

#Region " Day Of Week "

    ''' <summary>
    ''' Records the day before the key changes the box, so the KeyUp handler can still step from it
    ''' if the keystroke empties or alters the text.
    ''' </summary>
    Private Sub txtDayOfWeek_TextBoxKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles txtDayOfWeek.TextBoxKeyDown

        If txtDayOfWeek.TextBoxText = "" Then Exit Sub
        mstrLastDay = txtDayOfWeek.TextBoxText

    End Sub

    ''' <summary>
    ''' The keypad + and - keys step the day number and clamp it to 1 to 7. It starts from the
    ''' current text (absolute value), then the last recorded day, then the previous text. For
    ''' example, an empty box after day 5 with + gives 6; + on 7 stays 7 and - on 1 stays 1.
    ''' </summary>
    Private Sub txtDayOfWeek_TextBoxKeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles txtDayOfWeek.TextBoxKeyUp

        ' Need to add repeat record incrementing day of week.

        Try
            If e.KeyCode = System.Windows.Forms.Keys.Add Or _
                    e.KeyCode = System.Windows.Forms.Keys.Subtract Then
                Dim intTimeCardDayOfWeek As Integer
                intTimeCardDayOfWeek = Math.Abs(IntegerValue(txtDayOfWeek.TextBoxText))
                If intTimeCardDayOfWeek = 0 Then intTimeCardDayOfWeek = IntegerValue(mstrLastDay)
                If intTimeCardDayOfWeek = 0 Then intTimeCardDayOfWeek = IntegerValue(txtDayOfWeek.PreviousText)
                If e.KeyCode = System.Windows.Forms.Keys.Add Then
                    intTimeCardDayOfWeek += 1
                    If intTimeCardDayOfWeek > 7 Then intTimeCardDayOfWeek = 7
                ElseIf e.KeyCode = System.Windows.Forms.Keys.Subtract Then
                    intTimeCardDayOfWeek -= 1
                    If intTimeCardDayOfWeek < 1 Then intTimeCardDayOfWeek = 1
                End If
                txtDayOfWeek.TextBoxText = intTimeCardDayOfWeek.ToString()
            End If
        Catch expError As Exception
            Me.LogError(expError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")     ' log the error
        End Try

    End Sub

    ''' <summary>
    ''' Only DayWeek overtime depends on the day, so other modes skip the recalculation.
    ''' </summary>
    Private Sub txtDayOfWeek_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) _
        Handles txtDayOfWeek.TextBoxValidated

        If mintTimeCardOvertimeCalculation = NortaNix.SU.LookUpValues.TimeCardOvertimeCalculations.DayWeek Then OverTimeHours()

    End Sub

#Region " Week Days "

    ''' <summary>
    ''' Rebuilds the day list only when the week ending box has no search data or its first row's
    ''' week ending differs from the date in the box. The chosen day number is kept across the
    ''' rebuild, so day 3 stays day 3 in the new week.
    ''' </summary>
    Private Sub WeekDaysDataView()
        ' Set week days dataview in the day of week
        Try
            If IsNothing(txtWeekEnding.SearchDataView) OrElse IsNothing(txtWeekEnding.SearchDataView.Table) OrElse EVDEREL.EVDERELDates.DateValue(txtWeekEnding.SearchDataView()(0)(NortaNix.SU.Fields.WeekEndingDefault.ToString())) <> txtWeekEnding.DateValue() Then
                Dim intDayOfWeek As Integer = CInt(txtDayOfWeek.TextBoxValue)
                txtDayOfWeek.SearchDataView = mdsWeekDays.WeekDataView(txtWeekEnding.DateValue())
                If intDayOfWeek > 0 Then
                    txtDayOfWeek.NewData("", intDayOfWeek, CType(12, SasControls.ValidationCodes))
                End If
            End If
        Catch expError As Exception
            Me.LogError(expError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")     ' log the error
        End Try
    End Sub

#End Region

#End Region

#Region " Screen Preferences "

    ''' <summary>
    ''' Reads the saved preferences for the screen. For each row it finds the panel control named by
    ''' it, and when that is an ISasControls it sets the control's Repeat flag and the same flag on
    ''' the entry grid column of that name. The result is True only when preferences exist, and
    ''' False when there are none or on error.
    ''' </summary>
    Protected Overrides Function ScreenPreferencesSetupScreen(ByVal ParentControl As System.Windows.Forms.Control, _
        ByVal suGrid1 As SasControls.SuGrid, ByVal ColumnOffset As Integer, ByVal MaxRows As Integer, ByVal Header As Boolean) As Boolean

        Try

            Dim fSuccessfulSetup As Boolean = False
            Dim dvFieldPreferences As DataView
            Dim drvKey As DataRowView
            Dim ctrlField As Windows.Forms.Control
            Dim bolValue As Boolean

            ' Call in return value of data
            Dim dsFieldPreferences As DataSet = _
                Me.BusLayer.GetDataSet(frmSuSetScreenPreferences.ProcedureSelect.ToString(), _
                    ScreenPreferencesParameters(Header))

            ' dv = dataview
            dvFieldPreferences = New DataView
            dvFieldPreferences.Table = dsFieldPreferences.Tables(0)

            ' Attempt to setup screen if data exists
            If dvFieldPreferences.Count > 0 Then

                ' Change setting for column in the grid
                For Each drvKey In dvFieldPreferences
                    ctrlField = GetControl(ParentControl, drvKey.Row(CType(978, NortaNix.SU.Fields).ToString()).ToString())

                    If TypeOf ctrlField Is Interfaces.ISasControls Then

                        bolValue = BooleanValue(drvKey.Row, NortaNix.SU.Fields.Repeatable.ToString())
                        CType(ctrlField, Interfaces.ISasControls).Repeat = bolValue
                        grdGridEntry.Repeat(drvKey.Row(CType(978, NortaNix.SU.Fields).ToString()).ToString()) = bolValue

                    End If

                Next

                fSuccessfulSetup = True

            End If

            Return fSuccessfulSetup

        Catch expError As Exception
            Me.LogError(expError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")     ' log the error
            Return False
        End Try

    End Function

#End Region

#Region " Post Entries "

    ''' <summary>
    ''' Posts the batch into a pay period entries batch chosen by the user. It warns when the two
    ''' batches' fiscal year end values differ and asks for a final confirmation. On success it
    ''' clears the changed flag so closing does not prompt, then closes the form. On failure it
    ''' starts a new entry and shows the error.
    ''' </summary>
    Protected Overrides Sub PostEntries()

        Try
            ' Ask for the batch in which to put the entries/transactions
            If MessageBox.Show( _
                    "Click OK to select the Pay Period Entries batch in " & _
                    "which to post the entries.", NortaNix.SystemSettings.ApplicationTitle, _
                    MessageBoxButtons.OKCancel) = DialogResult.Cancel Then Exit Sub

            ' Add Additional PayPeriods Master records
            Dim frmPayPeriodEntry As frmPrPayPeriodEntriesBatch = _
                New frmPrPayPeriodEntriesBatch
            ' The chooser form gets this form's permission rather than checking its own.
            frmPayPeriodEntry.FormPermission = FormPermission
            frmPayPeriodEntry.ShowDialog(Me)

            ' Proceed to post the entries if batch is not canceled
            If Not frmPayPeriodEntry.FormCanceled Then
                Dim dtrPayPeriod As DataRow = frmPayPeriodEntry.SelectedDataRow

                ' Construct Message for PostingConfirmation
                Dim strMessage As String = ""
                If IntegerValue(Me.BatchDataRow, _
                        NortaNix.SU.Fields.FiscalYearEnd.ToString()) <> _
                        IntegerValue(dtrPayPeriod, _
                            NortaNix.SU.Fields.FiscalYearEnd.ToString()) Then
                    strMessage = " (Note: Fiscal Year End values do not match for these batches.)"
                End If

                If MessageBox.Show("Do you want to post this batch?" & strMessage, NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                    FormBusy(True, "Posting Time Cards")
                    Dim udtPostingResults As NortaNix.UpdateResults _
                        = CType(Me.BusLayer, Business.Payroll).TimeCardBatchPost( _
                            Me.BatchKey, _
                            IntegerValue(dtrPayPeriod, CType(236, NortaNix.SU.Fields).ToString()), _
                            IntegerValue(dtrPayPeriod, NortaNix.SU.Fields.FiscalYearEnd.ToString()), _
                            Me.HelpNamespace)

                    Select Case udtPostingResults.ErrorNumber
                        Case 0
                            ' Reset dataIsChanged flag so that on Form Close must not
                            ' prompt the user to save.
                            Me.dcMainDataControl.DataIsChanged = False
                            FormBusy(False, "Posting is Complete.", True)
                            Me.FormIsClosing = True
                            Me.Close()

                        Case Else
                            ' Error on saving and posting the batch
                            Me.dcMainDataControl.DataNew()
                            Me.StatusMessage("Error posting batch.", True, udtPostingResults.ResultMessage)

                    End Select

                End If

            End If

        Catch expError As Exception
            Me.LogError(expError, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")     ' log the error

        Finally
            ' Clears the busy state on every path, including the early cancel exits and after the
            ' form has been closed.
            Me.FormBusy(False)

        End Try

    End Sub

#End Region


End Class
