Option Compare Text

#Region " Imports "

Imports NortaNix
Imports JalnoRen.SasControls

#End Region

<CLSCompliant(False)> _
Public Class frmPrEmployeeAbsence

#Region " Class Level Properties and Variables "

#Region "Properties"

    ''' <summary>
    ''' Key of the absence that new substitute entries default to, where 0 means none. It is set
    ''' after saving or viewing an absence. It is cleared when that entry is deleted, when another
    ''' absence is chosen, or after a save outside the main entry group.
    ''' </summary>
    Private mlngLastAbsenceEntry As Long = 0

    ''' <summary>
    ''' Dates of the remembered absence, copied into the next defaulted substitute entry.
    ''' </summary>
    Private mdatStartDate As Date
    Private mdatEndDate As Date
#End Region

#End Region

#Region " Class Methods "

    Private Sub frmPrEmployeeAbsence_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        'Nothing goes in a load event if the form is in design mode.
        If DesignMode Then Exit Sub

        Try

            '***********************************************************************************************
            'We need to make sure these are visible for this screen
            '***********************************************************************************************

            tsbCopySubbedForExpense.Visible = True
            tsbSearchSubbedForExpense.Visible = True
            tssCopySubbedForExpenseSep.Visible = True
            tssSearchSubbedForExpenseSep.Visible = True

            tsbEmployeeAndSubstitute.Visible = True
            tssEmployeeAndSubstituteSep.Visible = True

        Catch ex As Exception

            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub


    Protected Overrides Sub BatchSet()

        'Nothing goes in a BatchSet event if the form is in design mode.
        If DesignMode Then Exit Sub

        Try

            'Get the batch record and put in on the datasource.
            BatchDataRow = BusLayer.GetDataRow(SU.Procedures.Select.PrBatch.ToString, _
                                               "@Key", _
                                                   BatchKey)

            'Put the batch description in the caption.
            Me.Text = "Employee Absences - " & BatchDataRow(SU.Fields.BatchDescription.ToString).ToString

            mdatLastDateWorked = EVDEREL.EVDERELDates.DateValue(BatchDataRow, SU.Fields.LastDateWorked.ToString, True, False)

            ' Any exception here skips the rest of the setup, because it all shares one handler.
            mintFiscalYearEnd = CType(BatchDataRow(SU.Fields.FiscalYearEnd.ToString), Integer)

            'Define our search parameter.
            SearchParameters = New SqlClient.SqlParameter() _
                                     {New SqlClient.SqlParameter("@BatchKey", BatchKey)}

            dcMainDataControl.BatchKey = BatchKey

            'Set our datagroup
            dcMainDataControl.DataGroup = dcMainDataControl.MainDataGroup

            ' The batch key goes to the link lookup's validation.
            txtTeacherEntryKey.ValidationInformation = BatchKey

            'Set our business layer for employee entry entry
            SetBusinessLayer(panMainEntry, frmPrPayPeriodEntries.DataGroups.MainEntry.ToString)
            grdDetail.ColumnDataViewSet(SU.Fields.EmployeeKey.ToString, txtEmployeeKey.SearchDataView)
            grdDetail.ColumnDataViewSet(SU.Fields.PayCodeKey.ToString, txtPayCodeKey.SearchDataView)
            ' The grids show the linked absence through the same lookup view as the entry field.
            grdDetail.ColumnDataViewSet(SU.Fields.SubstituteEntryKey.ToString, txtTeacherEntryKey.SearchDataView)

            grdGridEntry.ColumnDataViewSet(SU.Fields.EmployeeKey.ToString, txtEmployeeKey.SearchDataView)
            grdGridEntry.ColumnDataViewSet(SU.Fields.PayCodeKey.ToString, txtPayCodeKey.SearchDataView)
            grdGridEntry.ColumnDataViewSet(SU.Fields.SubstituteEntryKey.ToString, txtTeacherEntryKey.SearchDataView)

            'Set our business layer for the employee information grid
            SetBusinessLayer(splBottom, frmPrPayPeriodEntries.DataGroups.MainEntry.ToString)
            SetBusinessLayer(grdDetail, frmPrPayPeriodEntries.DataGroups.MainEntry.ToString)

            'Set our business layer for grid entry
            SetBusinessLayer(grdGridEntry, frmPrPayPeriodEntries.DataGroups.GridEntry.ToString)

            Activate()
            TopControl.ControlFocus()
            grdDetail.Initialized = False
            grdGridEntry.Initialized = False
            dcMainDataControl.SearchDataViewRefresh()

            'Display data for a new entry
            dcMainDataControl.DataNew()

            ScreenPreferencesSetupScreen(panMainEntry, grdGridEntry, 0, 0, True)

            TopControl.ControlFocus()

            'Set our grid sorts.
            GridSorts()

            'Display our grid now that everything is done
            grdDetail.Visible = True
        Catch ex As Exception

            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    Protected Overrides Sub BatchEdit()

        BatchEdit(New frmPrEmployeeAbsenceBatch)

    End Sub

    Protected Overrides Sub DeleteDone(ByVal e As UpdateEventArgs)
        'this sub handle if some processing need to be done after the delete have been performed

        Try

            MyBase.DeleteDone(e)

            ' A deleted entry cannot stay the default. The lookup is reloaded so it no longer
            ' lists the deleted entry.
            If mlngLastAbsenceEntry = e.PrimaryKey Then
                mlngLastAbsenceEntry = 0
            End If

            txtTeacherEntryKey.SearchDataView = BusLayer.SearchDataView(txtTeacherEntryKey, txtTeacherEntryKey.DisplayMember, True)

        Catch ex As Exception

            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    Protected Overrides Sub SaveDone(ByVal errorNumber As Integer, ByVal Message As String, ByVal ErrorDetail As String)
        'This sub handle if some processing need to be done after the save have been performed

        MyBase.SaveDone(errorNumber, Message, ErrorDetail)

        Try

            If dcMainDataControl.DataGroup = frmPrPayPeriodEntries.DataGroups.MainEntry.ToString Then

                ' A locked link means the saved entry was an absence or leave, so it is
                ' remembered. The lookup is reloaded so the new absence can be picked.
                If mlngLastSavedEntry > 0 AndAlso Not txtTeacherEntryKey.Editable Then

                    mlngLastAbsenceEntry = mlngLastSavedEntry
                    mdatStartDate = txtStartDate.DateValue
                    mdatEndDate = txtEndDate.DateValue

                    txtTeacherEntryKey.SearchDataView = BusLayer.SearchDataView(txtTeacherEntryKey, txtTeacherEntryKey.DisplayMember, True)
                    grdDetail.ColumnDataViewSet(SU.Fields.SubstituteEntryKey.ToString, txtTeacherEntryKey.SearchDataView)
                End If
            Else
                ' A save from the grid entry group drops the remembered absence.
                mlngLastAbsenceEntry = 0
            End If

        Catch ex As Exception

            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    Protected Overrides Sub ValidateDone(ByVal e As DataEventArgs)
        'This sub handle if some validation need to be done  after the employee and/or the paycodekey have been validated

        If ValidateAbsence() Then
            MyBase.ValidateDone(e)
        Else

            e.Cancel = True

        End If

    End Sub

    Protected Overrides Sub LeaveBalances()
        'This sub handle when all the validation are done and we the user change from control in the leave balance section

        MyBase.LeaveBalances()

        If dcMainDataControl.DataGroup = frmPrPayPeriodEntries.DataGroups.MainEntry.ToString Then
            TeacherEntryKeyEditable()
        End If

    End Sub

    Protected Overrides Sub AbsenceCheckStateChangedByUser()
        'This sub handle when the absence is changed manually by the user.

        MyBase.AbsenceCheckStateChangedByUser()

        TeacherEntryKeyEditable()

    End Sub

    Private Sub txtTeacherEntryKey_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtTeacherEntryKey.TextBoxValidated
        Try

            Dim oDataRow As DataRow = txtTeacherEntryKey.SearchDataRow

            'Check Whether we have valid search data.
            If Not oDataRow Is Nothing Then

                'if the value is change clear the last absence so we do not default to the wrong value
                If mlngLastAbsenceEntry <> EVDEREL.EVDERELNumbers.IntegerValue(oDataRow, SU.Fields.PayPeriodEntryKey.ToString) Then

                    mlngLastAbsenceEntry = 0

                End If

                txtStartDate.NewData(oDataRow(SU.Fields.StartDate.ToString), ValidationCodes.ValidDefault)
                txtEndDate.NewData(oDataRow(SU.Fields.EndDate.ToString), ValidationCodes.ValidDefault)

            End If
        Catch ex As Exception

            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try
    End Sub

    Protected Overrides Sub DisplayEmployeeWageInfo(ByVal drEmployeeWage As DataRow, ByVal drPayCodes As DataRow, ByVal RedoPayRate As Boolean)

        MyBase.DisplayEmployeeWageInfo(drEmployeeWage, drPayCodes, RedoPayRate)

        'Allow for absences to be unchecked but only if they are an absence without a substitute that has been saved to the table and Display column to be edited
        If chkAbsence.Checked AndAlso Not dcMainDataControl.DataIsNew Then

            ' Once substitutes point at this saved absence, it can no longer be unchecked.
            If EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataRow, "SubstituteCount") > 0 Then

                chkAbsence.Editable = False

            End If

        End If

    End Sub

    Private Sub TeacherEntryKeyEditable()

        Try

            Dim mblnTeacherEntryKeyEditable As Boolean

            'Check Whether the information is an absence or an unprocessed leave.
            mblnTeacherEntryKeyEditable = Not (chkAbsence.Checked Or mintLeaveKey > 0)


            ' With no pay code or employee the link stays locked. Otherwise ValidateAbsence runs
            ' only to set or clear the pay code error, and its result is not used here.
            If txtPayCodeKey.TextBoxText = "" Or txtEmployeeKey.TextBoxText = "" Then

                mblnTeacherEntryKeyEditable = False

            Else
                ValidateAbsence()
            End If

            'Check to see if the current edit state is different than that we want to change it to.
            If txtTeacherEntryKey.Editable <> mblnTeacherEntryKeyEditable Then
                txtTeacherEntryKey.Editable = mblnTeacherEntryKeyEditable

                'If the user is trying to change us over to an absence with no substitute then eliminate any bad data, before it upsets the equilibrium
                If Not mblnTeacherEntryKeyEditable Then

                    ' Switching to an absence clears any link already entered, so an absence never
                    ' keeps a substitute key.
                    txtTeacherEntryKey.NewData()
                Else

                    'New data, if there is data entered on a previous substitute entry, automatically copy the info over here.
                    If dcMainDataControl.DataIsNew AndAlso txtTeacherEntryKey.TextBoxText = "" _
                                AndAlso mlngLastAbsenceEntry > 0 AndAlso mlngLastAbsenceEntry <> dcMainDataControl.PrimaryKey Then

                        Dim drEmployeeAbsence As DataRow = BusLayer.GetDataRow(SU.Procedures.Select.PrEmployeeAbsence.ToString, "@Key", _
                                           mlngLastAbsenceEntry)

                        txtTeacherEntryKey.NewData(drEmployeeAbsence(SU.Fields.EmployeeID.ToString), mlngLastAbsenceEntry, _
                                                   drEmployeeAbsence(SU.Fields.FirstName.ToString).ToString & " " & drEmployeeAbsence(SU.Fields.LastName.ToString).ToString, JalnoRen.SasControls.ValidationCodes.ValidDefault)

                        txtStartDate.NewData(mdatStartDate, JalnoRen.SasControls.ValidationCodes.ValidDefault)
                        txtEndDate.NewData(mdatEndDate, JalnoRen.SasControls.ValidationCodes.ValidDefault)

                        ' Flags the record as changed, so the defaulted link and dates count as an
                        ' unsaved edit.
                        dcMainDataControl.DataIsChanged = True
                    ElseIf Not dcMainDataControl.DataIsNew Then
                        ' Editing an existing substitute entry drops the remembered absence, so a
                        ' later new entry does not default to it.
                        mlngLastAbsenceEntry = 0
                    End If
                End If
            End If

            ' An existing absence that is being viewed becomes the remembered absence, with its
            ' dates. The next new substitute entry then defaults to it.
            If Not txtTeacherEntryKey.Editable AndAlso Not dcMainDataControl.DataIsNew Then
                txtTeacherEntryKey.NewData()

                mlngLastAbsenceEntry = dcMainDataControl.PrimaryKey
                mdatStartDate = txtStartDate.DateValue
                mdatEndDate = txtEndDate.DateValue

            End If

        Catch ex As Exception

            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    Private Function ValidateAbsence() As Boolean
        Try

            Dim mblnTeacherEntryKeyValidate As Boolean

            'Check Whether the information is an absence or an unprocessed leave.
            mblnTeacherEntryKeyValidate = Not (chkAbsence.Checked Or mintLeaveKey > 0)

            ' An entry that substitutes are already tied to must stay an absence or leave. Turning
            ' it into a plain entry would orphan those substitute records, so the pay code is
            ' flagged and validation fails.
            If mblnTeacherEntryKeyValidate AndAlso Not dcMainDataControl.DataIsNew _
                        AndAlso EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataRow, "SubstituteCount") > 0 Then

                txtPayCodeKey.ValidationChange("This entry is tied to " & dcMainDataControl.EditDataRow("SubstituteCount").ToString & " substitute record(s). This must be an absence or leave entry.", "", ValidationCodes.ValidError, True)

                Return False

            ElseIf txtPayCodeKey.ValidCode = ValidationCodes.ValidError AndAlso txtPayCodeKey.ValidationMessageError.StartsWith("This entry is tied to ") Then

                txtPayCodeKey.ValidationChange("", "", ValidationCodes.ValidNULL, True)

            End If

            Return True

        Catch ex As Exception

            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

        ' Reached only after an exception, so ValidateDone cancels the validation instead of
        ' letting it through.
        Return False

    End Function

    Private Sub tsbCopySubbedForExpense_Click(ByVal sender As Object, ByVal e As EventArgs) _
                                               Handles tsbCopySubbedForExpense.Click

        Dim drAccounts As DataTable

        ToolClickValidation()

        ' With no linked absence there is nothing to copy.
        If Not txtTeacherEntryKey.PrimaryKeyValue Is System.DBNull.Value Then

            drAccounts = CType(BusLayer, Business.Payroll).GetExpenseAccounts(0, 0, _
                                                                              EVDEREL.EVDERELNumbers.IntegerValue(txtTeacherEntryKey.PrimaryKeyValue))

            SetExpenseAccounts(drAccounts, SU.Fields.EmployeeSubbedFor)

        End If

    End Sub

    Private Sub tsbSearchSubbedForExpense_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSearchSubbedForExpense.Click
        Try

            Dim drAccounts As DataView

            ToolClickValidation()

            If Not txtTeacherEntryKey.PrimaryKeyValue Is System.DBNull.Value Then

                ' The fiscal year comes from BatchSet. It is 0 until a batch has been set.
                drAccounts = BusLayer.GetDataView(SU.Procedures.Search.PrSubbedForExpense.ToString, _
                                                  New SqlClient.SqlParameter("@TeacherEntryKey", txtTeacherEntryKey.PrimaryKeyValue), _
                                                  New SqlClient.SqlParameter("@FiscalYearEnd", mintFiscalYearEnd))

                SearchEmployeeExpense("Search Subbed for Expense", drAccounts)

            End If
        Catch ex As Exception

            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try
    End Sub

    Protected Overrides Sub SetTabProperties(ByVal DataGroup As frmPrPayPeriodEntries.DataGroups, ByVal DataNew As Boolean)

        Try

            ' Before the form has loaded, nothing is applied, not even the base call.
            If Not Loaded Then
                Exit Sub
            End If

            If DataGroup = frmPrPayPeriodEntries.DataGroups.GridEntry Then
                ' The lookup may have been reloaded after a save or delete, so the grid entry
                ' column is given the current view.
                grdGridEntry.ColumnDataViewSet(SU.Fields.SubstituteEntryKey.ToString, txtTeacherEntryKey.SearchDataView)
            End If


            MyBase.SetTabProperties(DataGroup, DataNew)

        Catch ex As Exception

            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

#End Region

End Class
