Option Compare Text

Imports NortaNix
Imports JalnoRen.SasControls
Imports JalnoRen.Business

''' <summary>
''' Maintenance form for one training event and its roster. The events grid navigates records by
''' TrainingEventKey, and the roster grid sits below the splitter.
''' </summary>
Public Class frmHrTrainingEvents
    Private Sub frmHrTrainingEvents_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' tie business layer to application data control (dcMainDataControl)
        SetBusinessLayer(splTraining)
        ' optionally set up Validation information between combo fields
        txtBuildingKey.ValidationInformation = txtSiteKey
        ' The lookups form a chain: building is checked against site, and room against
        ' building. Start and end point at each other, so each date is checked against the
        ' other.
        txtRoomKey.ValidationInformation = txtBuildingKey
        txtTrainingEventEndDateTime.ValidationInformation = txtTrainingEventStartDateTime
        txtTrainingEventStartDateTime.ValidationInformation = txtTrainingEventEndDateTime

        ' The description field is the first entry field on the form.
        TopControl = txtTrainingEventDescription
    End Sub

    ''' <summary>
    ''' Called when a new event is started. New events always begin as "Scheduled", which is the
    ''' status the events grid is filtered to.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As DataEventArgs)
        txtEventStatusLkUpKey.NewData("Scheduled", ValidationCodes.NotValidated)
        txtBuildingKey.Editable = True 'Allow edit building and site when adding a new record
        txtSiteKey.Editable = True
        ' Clearing the end default stops a new record from inheriting the previous record's
        ' start date.
        txtTrainingEventEndDateTime.DefaultText = ""
        ' Building filters must run before room filters, because the room list depends on both
        ' site and building.
        BuildingFilters(txtSiteKey, txtBuildingKey)
        RoomFilters(txtSiteKey, txtBuildingKey, txtRoomKey)
        txtTrainingEventDescription.Focus()
    End Sub
    ''' <summary>
    ''' Locks follow the chain from the bottom up. An empty field unlocks the field above it,
    ''' and these comparisons ignore case under Option Compare Text.
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        txtBuildingKey.Editable = txtRoomKey.TextBoxText = "" 'Do not allow edit Site and Building if Room has a value
        txtSiteKey.Editable = txtBuildingKey.TextBoxText = "" 'Do not allow edit Site if Building has a value
        ' On edit, the end default follows the stored start, matching what the start field's
        ' validated handler does after a change.
        txtTrainingEventEndDateTime.DefaultText = txtTrainingEventStartDateTime.TextBoxText
        BuildingFilters(txtSiteKey, txtBuildingKey)
        RoomFilters(txtSiteKey, txtBuildingKey, txtRoomKey)
        MyBase.EditAdditional(e)
    End Sub
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        MyBase.FormLoadedDataView(FormDataIsLoaded)
        ' Reapplied after the base load so the events grid opens showing only events whose
        ' EventStatus equals "Scheduled".
        grdTrainingEvents.ColumnFilterAdd(SU.Fields.EventStatus.ToString, 0, Global.Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "Scheduled", True)
    End Sub
    Protected Overrides Sub DeleteDone(ByVal e As UpdateEventArgs)
        ' set data view control to be a new data view so it will refresh from the server
        If dcMainDataControl.SearchDataView Is Nothing Then
            dcMainDataControl.SearchDataViewRefresh()
            grdTrainingEvents.ColumnFilterAdd(SU.Fields.EventStatus.ToString, 0, Global.Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "Scheduled", True)
        End If
    End Sub
    Protected Overrides Sub SaveDone(ByVal e As UpdateEventArgs)
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Description: This routine is called after every save operation.
        '
        ' Parameters: 
        '   e - standard parameter allows receiving class access to event detail information
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Try
            ' The base work runs first. If it dropped the search view, the refresh rebuilds
            ' the view without the grid filter, so the filter is added again.
            MyBase.SaveDone(e)
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' Set back Open Events filter if lost during save
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            If dcMainDataControl.SearchDataView Is Nothing Then
                dcMainDataControl.SearchDataViewRefresh()
                grdTrainingEvents.ColumnFilterAdd(SU.Fields.EventStatus.ToString, 0, Global.Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "Scheduled", True)
            End If

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' Select the saved Training Event in the Training Events grid
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            If dcMainDataControl.PrimaryKey > 0 Then
                Dim Row As Global.Infragistics.Win.UltraWinGrid.UltraGridRow
                ' Looks up the row for the saved key after any refresh, because the previous
                ' row objects may no longer be the ones shown.
                Row = grdTrainingEvents.SearchGrid(grdTrainingEvents.PrimaryKeyFieldName.ToString, -1, dcMainDataControl.PrimaryKey)
                If Not Row Is Nothing Then
                    ' A row hidden by the filter is never made active, for example one whose
                    ' status is no longer "Scheduled".
                    If Not Row.IsFilteredOut Then grdTrainingEvents.ActiveRow = Row
                End If
            End If
        Catch ex As Exception
            ' Errors are logged and not rethrown, so a failure here does not undo the save.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Array order sets print order: the roster is printed first, then the events grid.
    ''' </summary>
    Protected Overrides Sub PrintGrid()
        ' call the method and pass the grids to print as an array
        PrintGrid(New SasControls.SuGrid() {grdClassRoster, grdTrainingEvents})
    End Sub
    Private Sub txtSiteKey_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtSiteKey.TextBoxValidated
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Description: This event is triggered after the entered text has been validated
        '   and sets the combo boxes for the building and room to be only for the selected
        '   Site.
        '
        ' Parameters:
        '   e - DataValidationArgs passed from the control
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Try
            If e.ValidateCode = ValidationCodes.ValidData Then
                ' Runs only on valid data. Building and room lists are both narrowed to the
                ' chosen site.
                BuildingFilters(txtSiteKey, txtBuildingKey)
                RoomFilters(txtSiteKey, txtBuildingKey, txtRoomKey)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub txtBuildingKey_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtBuildingKey.TextBoxValidated
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Description: This event is triggered after the entered text has been validated
        '   and sets the combo boxes for the room to be only for the selected Building.
        '
        ' Parameters:
        '   e - DataValidationArgs passed from the control
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Try
            If e.ValidateCode = ValidationCodes.ValidData Then
                ' Only the room list depends on the building.
                RoomFilters(txtSiteKey, txtBuildingKey, txtRoomKey)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub txtTrainingEventStartDateTime_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtTrainingEventStartDateTime.TextBoxValidated
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Description: This event is triggered after the entered text has been validated
        '   and sets the Training Event End Date default for the data entry fields. This allows
        '   the previous entered time to be saved and a second date entered that contains no time.
        '
        ' Parameters:
        '   e - DataValidationArgs passed from the control
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        If EVDEREL.EVDERELDates.IsDate(txtTrainingEventStartDateTime.TextBoxText) Then
            ' Runs on every validation whatever the code, with no error trap. Text that is not
            ' a date clears the end default instead of keeping a stale one.
            txtTrainingEventEndDateTime.DefaultText = txtTrainingEventStartDateTime.TextBoxText
        Else
            txtTrainingEventEndDateTime.DefaultText = ""
        End If
    End Sub
    Private Sub txtEventStatusLkUpKey_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtEventStatusLkUpKey.TextBoxValidated
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Description: This event is triggered after the entered text has been validated
        '   and prompts to verify that all employees in the roster attended afterwards.
        '
        ' Parameters:
        '   e - DataValidationArgs passed from the control
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Try
            ' Prompts only for a valid "Held" status on a saved event with at least one roster
            ' row. New events and empty rosters are never touched.
            If txtEventStatusLkUpKey.ValidCode = ValidationCodes.ValidData AndAlso _
                (txtEventStatusLkUpKey.TextBoxText = "Held" And Not dcMainDataControl.DataIsNew And _
                grdClassRoster.Rows.Count > 0) Then
                ' Yes marks every roster row attended; No leaves the rows unchanged.
                If MessageBox.Show("Update all employees in the event roster as attended?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Dim Row As Global.Infragistics.Win.UltraWinGrid.UltraGridRow
                    For Each Row In grdClassRoster.Rows
                        Row.Cells(SU.Fields.Attended.ToString).Value = True
                        ' Each row is committed as soon as it is changed.
                        Row.Update()
                    Next
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Protected Overrides Sub RunReport(ByVal e As Global.Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Description: This routine establishes the report options and calls the print screen
        '   function to generate the actual report.
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Select Case MaintSave(True, True, False)
        ' Pending changes go through MaintSave first. Cancel stops the report, so the roster
        ' is never e-mailed with unsaved edits in question.
        Case Windows.Forms.DialogResult.Cancel
            Exit Sub
        End Select

        ' what report was chosen
        Select Case e.Tool.Key
        ' Only the Email tool acts here; every other tool key does nothing.
        Case Tools.Email.ToString
            ' check if grid has any rows
            If grdClassRoster.Rows.Count = 0 Then
                ' display error message
                MessageBox.Show("There are no employees in the Event Roster.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Else
                Email()

            End If
            Exit Select
        Case Else
            ' do nothing
        End Select

    End Sub
    Private Sub Email()
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Description: This Sub prompts user as to which employees email
        '   should be sent too, then calls the routine to send.
        '
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Try
            ' set up dataset for Form 
            Dim dsSend As New dsEmailSelection
            ' These two rows are the choices shown in the selection form. The same dataset is
            ' then passed to SendEmail along with the roster's Attended field.
            dsSend.EmployeeSelections.Rows.Add(0, "Attended")
            dsSend.EmployeeSelections.Rows.Add(0, "Did Not Attend")

            ' initialize form and populate dropdown
            Using frmEmail As New frmSuEmailSelection
            frmEmail.SendOptionsText = "Send to which employees?"
            frmEmail.EmailSelections = dsSend

            ' set form permission
            SubFormPermission(frmEmail)

            ' display email selection form box
            frmEmail.ShowDialog()

            ' if cancel was not chosen
            If Not frmEmail.Canceled Then
                ' call to send email with grid and datafield index
                SendEmail(dsSend, grdClassRoster, SU.Fields.Attended)
            End If
            End Using

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub btnMultipleSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMultipleSelection.Click
        Try
            ' Paired with the Finally block, so the busy state is cleared even when selection
            ' fails.
            FormBusy(True)
            ' create the select employee maintenance form
            Dim frmSelect As New frmHrEmployeeSelection

            ' set form permission
            frmSelect.FormPermission = FormPermission

            ' show the employee selection form
            frmSelect.ShowDialog(Me)

            ' load selected people
            If frmSelect.Executed Then
                ' Runs only when the selection form reports it was executed; closing it
                ' otherwise adds nobody.
                PeoplePicker(frmSelect.SelectedDataView)
            End If

            ' close the form
            frmSelect.Dispose()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False)
        End Try
    End Sub
    ''' <summary>
    ''' Adds each selected employee to the roster once. Employees already on it are skipped, in
    ''' keeping with EmployeeKey being the roster's non-duplicable field.
    ''' </summary>
    Private Sub PeoplePicker(ByRef dvSelected As System.Data.DataView)
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '   Inputs
        '       dvSelected  - ByRef (required) Data view reference of the selected employees
        '   Description: Loads the employee information based upon selected employees
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Try
            ' No matching FormBusy(False) here; the caller's Finally block clears it.
            FormBusy(True)

            ' Only rows with FilterOut = 1 are added. This replaces any filter already on the
            ' caller's view.
            dvSelected.RowFilter = SU.Fields.FilterOut.ToString & "=1"

            ' A second view over the roster table, refiltered per employee to test for an
            ' existing row.
            Dim dvExistingEmployees As New DataView
            Dim drvData As DataRowView
            Dim dtrNewRow As DataRow
            Dim ugrExistingEmployee As Global.Infragistics.Win.UltraWinGrid.UltraGridRow

            ' create a view over all existing employees
            dvExistingEmployees.Table = grdClassRoster.DataView.Table
            ' for each row in the view of only the selected people...
            For Each drvData In dvSelected
                ' filter the existing employees for only the row where employee id.
                ' matches the employee from the selected list
                dvExistingEmployees.RowFilter = SU.Fields.EmployeeKey.ToString & " = " & drvData(SU.Fields.EmployeeKey.ToString).ToString
                ' if the current selected employee is not found
                If dvExistingEmployees.Count = 0 Then
                    ' then add the employee
                    dtrNewRow = dvExistingEmployees.Table.NewRow()
                    dtrNewRow(SU.Fields.EmployeeKey.ToString) = drvData(SU.Fields.EmployeeKey.ToString).ToString
                    dtrNewRow(SU.Fields.CallOutName.ToString) = drvData(SU.Fields.CallOutName.ToString).ToString
                    dtrNewRow(SU.Fields.JobTitleLkUpKey.ToString) = drvData(SU.Fields.JobTitleLkUpKey.ToString).ToString
                    dtrNewRow(SU.Fields.ShiftCode.ToString) = drvData(SU.Fields.ShiftCode.ToString).ToString
                    ' The row goes straight into the table behind the roster grid, and the
                    ' form is flagged as changed after each add.
                    dvExistingEmployees.Table.Rows.Add(dtrNewRow)
                    ' Make maintenance data changed
                    dcMainDataControl.DataIsChanged = True
                End If
            Next

            ' sort the grid
            grdClassRoster.ColumnSort(3)

            'Update all grid rows that were added or modified
            For Each ugrExistingEmployee In grdClassRoster.Rows
                ' The blank add row shown by the grid is skipped so it is not committed as an
                ' empty roster entry.
                If Not ugrExistingEmployee.IsAddRow Then
                    ugrExistingEmployee.Update()
                End If
            Next

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
End Class
