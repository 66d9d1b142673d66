' Supports the human-resources side of employee maintenance. It decides whether deduction and wage
' cross-reference edits should also update existing pay-period entries. It pushes pay group and
' checking account changes to every pay code, keeps the total years of service in step with its
' three parts, and drives the child tabs for employment history, FMLA, positions with evaluations,
' training and worker's compensation. Most child tabs follow one cycle: picking a search row saves
' pending edits through MaintSave and then loads the row with FindInGrid, SaveAdditional stamps
' the employee key, and SaveDone clears the main change flag and refreshes the list.
' mintPositionEmployeeKey is shared state that ties the selected position to the rows shown in the
' evaluations grid. Option Compare Text makes every string comparison here case-insensitive.
Option Compare Text


Imports JalnoRen.SasControls
Imports NortaNix

Partial Public Class frmPrEmployees
    Inherits frmPrMaint

#Region " Payroll Deductions "

#Region " Deduction Change functions "

    ''' <summary>
    ''' Returns Cancel only when the user cancels the prompt and Yes on every other path. The answer
    ''' and the affected wage keys are left in _SaveXrefChanges and _EmployeeXrefKeys for the caller
    ''' to read afterwards.
    ''' </summary>
    Private Function DeductionsTestXrefChange() As DialogResult

        ' Both fields are reset on each call, so keys or a Yes answer from an earlier check cannot
        ' carry into this one.
        _SaveXrefChanges = False
        _EmployeeXrefKeys = New Dictionary(Of Integer, Boolean())
        Try
            Dim strMessage As String
            strMessage = ""

            ' For a new deduction there are no wage rows to test yet, so only one count is made,
            ' over the whole employee's pay-period entries.
            If dcDeductions.DataIsNew = True Then
                Dim oRow As DataRow
                ' The first column of the returned row is read as an integer, and any value above
                ' zero means entries already exist.
                oRow = BusLayer.GetDataRow(SU.Procedures.Count.PayPeriodEntries.ToString, _
                               New SqlClient.SqlParameter("@EmployeeKey", dcMainDataControl.PrimaryKey))
                If EVDEREL.EVDERELNumbers.IntegerValue(oRow, 0) > 0 Then
                    strMessage = "this deduction"
                End If
            Else
                ' Builds a view over the edited EmployeeWage rows that have a deduction code and
                ' exactly one rate basis. A row billed at gross rate with no salary percent
                ' passes, and so does a row not billed at gross rate that has a salary percent. A
                ' row billed at gross rate that also has a percent is excluded, as is a row whose
                ' BilledAtGrossRate is null.
                Dim oView As New DataView(dcDeductions.EditDataSet.Tables(SU.Tables.EmployeeWage.ToString))
                oView.RowFilter = "(" & SU.Fields.BilledAtGrossRate.ToString & " = True And " & _
                                  SU.Fields.SalaryPercent.ToString & " Is Null And Not " & _
                                  SU.Fields.DeductionCodeKey.ToString & " Is Null) Or (" & _
                                  SU.Fields.BilledAtGrossRate.ToString & " = false And Not " & _
                                  SU.Fields.SalaryPercent.ToString & " Is Null And Not " & _
                                  SU.Fields.DeductionCodeKey.ToString & " Is Null)  "
                ' Runs one count query per filtered wage row. Only rows that already have
                ' pay-period entries are recorded.
                For Each oEditRow As DataRowView In oView
                    Dim oRow As DataRow
                    oRow = BusLayer.GetDataRow(SU.Procedures.Count.PayPeriodEntries.ToString, _
                                   New SqlClient.SqlParameter("@EmployeeWageKey", _
                                    oEditRow(SU.Fields.EmployeeWageKey.ToString)))

                    If EVDEREL.EVDERELNumbers.IntegerValue(oRow, 0) > 0 Then
                        ' Every hit writes the same text, so the prompt reads the same whether one
                        ' row or many match.
                        strMessage = "these cross reference changes for this deduction"
                        ' Each matching row is keyed by its EmployeeWageKey, and the
                        ' one-element array holds its BilledAtGrossRate. If two rows share a
                        ' key, Add throws, the Catch logs it, and the prompt is skipped with
                        ' Yes returned.
                        _EmployeeXrefKeys.Add( _
                             EVDEREL.EVDERELNumbers.IntegerValue(oEditRow.Row, SU.Fields.EmployeeWageKey.ToString), _
                             New Boolean() {EVDEREL.EVDERELMisc.BooleanValue(oEditRow.Row, SU.Fields.BilledAtGrossRate.ToString)})

                    End If
                Next
            End If

            ' Under Option Compare Text any non-empty message sorts above "", so the prompt
            ' appears only when at least one count was positive.
            If strMessage > "" Then
                Select Case MessageBox.Show("Do you want to update pay period entries with " & _
                                            strMessage & "?", _
                                            NortaNix.SystemSettings.ApplicationTitle, _
                                            MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    ' Cancel is passed back so the caller can stop the save.
                    Case Windows.Forms.DialogResult.Cancel
                        Return Windows.Forms.DialogResult.Cancel
                    Case Windows.Forms.DialogResult.Yes
                        _SaveXrefChanges = True
                    ' No, or closing the box, leaves _SaveXrefChanges False but keeps any keys
                    ' already collected, and Yes is still returned.
                    Case Else

                End Select
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        ' Reached on every path except a Cancel answer, including after an exception has been
        ' logged.
        Return Windows.Forms.DialogResult.Yes
    End Function

#End Region

#End Region

#Region " Pay group and checking account change handlers "

    ''' <summary>
    ''' Validating any one of the three year fields recomputes the total from all three current
    ''' values. It is flagged with ValidationCodes.Calculation so the total is marked as a
    ''' calculated value.
    ''' </summary>
    Private Sub YearsOfServiceValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtYearsOfServiceExternal.TextBoxValidated, txtYearsOfService.TextBoxValidated, txtYearsOfServiceExternalOutOfState.TextBoxValidated
        txtYearsOfServiceTotal.NewData(txtYearsOfService.TextBoxValue + txtYearsOfServiceExternal.TextBoxValue + txtYearsOfServiceExternalOutOfState.TextBoxValue, ValidationCodes.Calculation)
    End Sub
    ''' <summary>
    ''' The prompt fires only when the text differs from BeforeEdit, and because of Option Compare
    ''' Text a change in letter case alone does not count. Yes cascades the new pay group to all of
    ''' this employee's pay codes through a stored procedure. No keeps the change on the employee
    ''' only, and Cancel puts back the previous text.
    ''' </summary>
    Private Sub txtPayGroupKey_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtPayGroupKey.TextBoxValidated
        Try
            If txtPayGroupKey.TextBoxText <> txtPayGroupKey.BeforeEdit Then
                Select Case MessageBox.Show("Do you want to change the pay group on all pay codes?", _
                                NortaNix.SystemSettings.ApplicationTitle, _
                                MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Case Windows.Forms.DialogResult.Yes
                        Dim oResults As UpdateResults
                        oResults = BusLayer.ExecuteStoredProcedure(SU.Procedures.Update.EmployeePayCodes.ToString, _
                                New SqlClient.SqlParameter("@" & SU.Fields.EmployeeKey.ToString, dcMainDataControl.PrimaryKey), _
                                New SqlClient.SqlParameter("@" & SU.Fields.PayGroupKey.ToString, txtPayGroupKey.PrimaryKeyValue), _
                                New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey))
                        ' A zero ErrorNumber counts as success. A nonzero number with an empty
                        ' ResultMessage shows no status at all.
                        If oResults.ErrorNumber = 0 Then
                            StatusMessage("Pay group is changed for all pay codes.", False)
                        Else
                            If oResults.ResultMessage > "" Then
                                StatusMessage("Error updating pay group.", True, oResults.ResultMessage)
                            End If
                        End If

                    Case Windows.Forms.DialogResult.Cancel
                        ' NewData restores the value held before the edit, so Cancel undoes the
                        ' field change itself and not just the cascade.
                        txtPayGroupKey.NewData(txtPayGroupKey.BeforeEdit)
                    Case Else

                End Select
                ' BeforeEdit is moved to the current text after any answer, so the same value does
                ' not prompt again on the next validation.
                txtPayGroupKey.BeforeEdit = txtPayGroupKey.TextBoxText
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same pattern and the same stored procedure as the pay group handler, but sends
    ''' CheckingAccountKey in place of PayGroupKey.
    ''' </summary>
    Private Sub txtCheckingAccountKey_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtCheckingAccountKey.TextBoxValidated
        Try
            If txtCheckingAccountKey.TextBoxText <> txtCheckingAccountKey.BeforeEdit Then
                Select Case MessageBox.Show("Do you want to change the checking account on all pay codes?", _
                                NortaNix.SystemSettings.ApplicationTitle, _
                                MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Case Windows.Forms.DialogResult.Yes
                        Dim oResults As UpdateResults
                        oResults = BusLayer.ExecuteStoredProcedure(SU.Procedures.Update.EmployeePayCodes.ToString, _
                                New SqlClient.SqlParameter("@" & SU.Fields.EmployeeKey.ToString, dcMainDataControl.PrimaryKey), _
                                New SqlClient.SqlParameter("@" & SU.Fields.CheckingAccountKey.ToString, txtCheckingAccountKey.PrimaryKeyValue), _
                                New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey))
                        If oResults.ErrorNumber = 0 Then
                            StatusMessage("Checking account is changed for all pay codes.", False)
                        Else
                            If oResults.ResultMessage > "" Then
                                StatusMessage("Error updating checking account.", True, oResults.ResultMessage)
                            End If
                        End If
                    Case Windows.Forms.DialogResult.Cancel
                        txtCheckingAccountKey.NewData(txtCheckingAccountKey.BeforeEdit)
                    Case Else
                End Select
                ' Updated after Yes, No or Cancel alike, so the prompt appears once per distinct
                ' change.
                txtCheckingAccountKey.BeforeEdit = txtCheckingAccountKey.TextBoxText
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
#End Region

#Region " Employment History tab "

    ''' <summary>
    ''' The key is read from the clicked row first. MaintSave then offers to save pending edits, and
    ''' a Cancel there keeps the current record. Otherwise FindInGrid loads the chosen history row
    ''' into dcEmploymentHistory. The DesignMode check keeps this from running inside the designer.
    ''' </summary>
    Private Sub grdEmploymentHistory_SearchSelected(ByVal Sender As System.Object, ByVal e As JalnoRen.SasControls.GridEventArgs) Handles grdEmploymentHistory.SearchSelected
        Try
            If DesignMode Then Return
            Dim lngKey As Long
            lngKey = e.Row.Cells(grdEmploymentHistory.PrimaryKeyFieldName.ToString).Value
            If MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then Return
            FindInGrid(lngKey, grdEmploymentHistory, dcEmploymentHistory)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub dcEmploymentHistory_AddNewAdditional(ByVal Sender As System.Object, ByVal e As JalnoRen.SasControls.DataEventArgs) Handles dcEmploymentHistory.AddNewAdditional
        ' A new history row starts with the cursor on the employer field.
        txtEmployerHistoryKey.Focus()
    End Sub
    Private Sub dcEmploymentHistory_SaveAdditional(ByVal Sender As System.Object, ByVal e As JalnoRen.SasControls.DataEventArgs) Handles dcEmploymentHistory.SaveAdditional
        Try
            'Make sure employee key is set.
            If e.SelectedDataRow(SU.Fields.EmployeeKey.ToString) Is System.DBNull.Value Then
                ' A row added without an employee key takes the data control's BatchKey, which
                ' links it to the employee being edited.
                e.SelectedDataRow(SU.Fields.EmployeeKey.ToString) = dcEmploymentHistory.BatchKey
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Handles both save and delete completion. After the shared SaveDone, the main control's
    ''' change flag is cleared so the child save does not leave the employee record marked dirty,
    ''' and the search list is refreshed to show the result.
    ''' </summary>
    Private Sub dcEmploymentHistory_SaveDone(ByVal Sender As System.Object, ByVal e As JalnoRen.SasControls.UpdateEventArgs) Handles dcEmploymentHistory.DeleteDone, dcEmploymentHistory.SaveDone
        SaveDone(e)
        dcMainDataControl.DataIsChanged = False
        dcEmploymentHistory.SearchDataViewRefresh()
        txtEmployerHistoryKey.Focus()
    End Sub

#End Region

#Region " FMLA tab "

    ''' <summary>
    ''' Same select, save and load sequence as the employment history grid, aimed at dcFMLA.
    ''' </summary>
    Private Sub grdFMLA_SearchSelected(ByVal Sender As System.Object, ByVal e As JalnoRen.SasControls.GridEventArgs) Handles grdFMLA.SearchSelected
        Try
            If DesignMode Then Return
            Dim lngKey As Long
            lngKey = e.Row.Cells(grdFMLA.PrimaryKeyFieldName.ToString).Value
            If MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then Return
            FindInGrid(lngKey, grdFMLA, dcFMLA)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub dcFMLA_AddNewAdditional(ByVal Sender As System.Object, ByVal e As JalnoRen.SasControls.DataEventArgs) Handles dcFMLA.AddNewAdditional
        ' A new FMLA row starts with the cursor on the requested date.
        txtRequestedDate.Focus()
    End Sub
    Private Sub dcFMLA_SaveAdditional(ByVal Sender As System.Object, ByVal e As JalnoRen.SasControls.DataEventArgs) Handles dcFMLA.SaveAdditional
        Try
            'Make sure employee key is set.
            If e.SelectedDataRow(SU.Fields.EmployeeKey.ToString) Is System.DBNull.Value Then
                ' Fills the employee key from BatchKey only when the row lacks one, so existing
                ' rows keep their stored key.
                e.SelectedDataRow(SU.Fields.EmployeeKey.ToString) = dcFMLA.BatchKey
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Covers both save and delete. It clears the main change flag and refreshes the FMLA list
    ''' before refocusing the requested date.
    ''' </summary>
    Private Sub dcFMLA_SaveDone(ByVal Sender As System.Object, ByVal e As JalnoRen.SasControls.UpdateEventArgs) Handles dcFMLA.DeleteDone, dcFMLA.SaveDone
        SaveDone(e)
        dcMainDataControl.DataIsChanged = False
        dcFMLA.SearchDataViewRefresh()
        txtRequestedDate.Focus()
    End Sub

#End Region

#Region " Position/Evaluation handlers"

#Region " Positions "

    ''' <summary>
    ''' Runs when a position record enters edit. It clears the shared position key so
    ''' EvaluationsFind recomputes it from the grid's active row.
    ''' </summary>
    Private Sub dcPositions_EditAdditional(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.DataEventArgs) Handles dcPositions.EditAdditional
        Try
            'when the row is not loaded,  or reposition on itself then add this code
            mintPositionEmployeeKey = 0
            With dcPositions.EditDataSet
                ' The relation between the position table and the Evaluation table is added only
                ' while the dataset has none. Adding the same relation again on a later edit would
                ' raise an error.
                If .Relations.Count = 0 Then
                    .Relations.Add(.Tables(0).Columns(SU.Fields.EmployeePositionKey.ToString), _
                      .Tables(SU.Tables.Evaluation.ToString).Columns(SU.Fields.EmployeePositionKey.ToString))
                End If
            End With
            EvaluationsFind()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub
    ''' <summary>
    ''' After a save the main change flag is cleared and the evaluations grid is filtered again
    ''' against the active position.
    ''' </summary>
    Private Sub dcPositions_SaveDone(ByVal Sender As System.Object, ByVal e As JalnoRen.SasControls.UpdateEventArgs) Handles dcPositions.SaveDone
        Try
            SaveDone(e)
            dcMainDataControl.DataIsChanged = False
            EvaluationsFind()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub grdPositions_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPositions.AfterRowActivate
        ' Each change of active position re-filters the evaluations grid to that position's rows.
        EvaluationsFind()
    End Sub
    ''' <summary>
    ''' When validation fails and the positions grid holds no invalid row, the invalid row may be an
    ''' evaluation hidden by the position filter. In that case its position is found and made
    ''' active. Activating it raises AfterRowActivate, whose EvaluationsFind filter then shows the
    ''' invalid evaluation.
    ''' </summary>
    Private Sub dcPositions_ValidateDone(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.DataEventArgs) Handles dcPositions.ValidateDone
        Try
            If dcPositions.DataValid = False Then
                Dim oRow As Infragistics.Win.UltraWinGrid.UltraGridRow
                oRow = grdPositions.InvalidRow
                'If filtered and invalid 
                If oRow Is Nothing Then
                    oRow = grdEvaluations.InvalidRow
                    If Not oRow Is Nothing Then
                        If oRow.IsFilteredOut Then
                            mintPositionEmployeeKey = EVDEREL.EVDERELNumbers.IntegerValue(oRow.Cells(SU.Fields.EmployeePositionKey.ToString).Value)
                            grdPositions.ActiveRow = grdPositions.SearchGrid(SU.Fields.EmployeePositionKey.ToString, -1, _
                                 mintPositionEmployeeKey)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub grdPositions_ButtonClicked(ByVal sender As System.Object, ByVal e As JalnoRen.SasControls.GridEventArgs) Handles grdPositions.ButtonClicked
        ' Undo clears the shared key and the partial search, then EvaluationsFind rebuilds both
        ' from whichever position row is still active.
        If e.Operation = ButtonPressed.Undo Then
            'Clear position key control
            mintPositionEmployeeKey = 0
            grdPositions.SearchGridPartial("")
            EvaluationsFind()
        End If
    End Sub
    Private Sub grdPositions_SetGridRow(ByVal sender As System.Object, ByVal e As JalnoRen.SasControls.GridEventArgs) Handles grdPositions.SetGridRow
        Try
            ' A position row with no key yet is given the next value of NewRowKey, one lower than
            ' the last, so each unsaved position has a distinct key that new evaluations can point
            ' to.
            If e.Row.Cells(SU.Fields.EmployeePositionKey.ToString).Value Is System.DBNull.Value Then
                grdPositions.NewRowKey -= 1
                e.Row.Cells(SU.Fields.EmployeePositionKey.ToString).Value = grdPositions.NewRowKey
                ' RowUpdate commits the assigned key to the data source before it is shared
                ' through mintPositionEmployeeKey.
                grdPositions.RowUpdate(e.Row)
                mintPositionEmployeeKey = grdPositions.NewRowKey
                Return
            Else
                mintPositionEmployeeKey = EVDEREL.EVDERELNumbers.IntegerValue(e.Row.Cells(SU.Fields.EmployeePositionKey.ToString).Value)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

#Region " Evaluations "
    ''' <summary>
    ''' Before an evaluation row is set up, the shared key is taken from the active position if it
    ''' is not already positive. When no positive key can be found, the grid is hidden so no
    ''' evaluation can be entered without a parent position.
    ''' </summary>
    Private Sub grdEvaluations_SetGridRow(ByVal sender As System.Object, ByVal e As JalnoRen.SasControls.GridEventArgs) Handles grdEvaluations.SetGridRow
        Try
            If mintPositionEmployeeKey <= 0 And Not grdPositions.ActiveRow Is Nothing Then
                mintPositionEmployeeKey = EVDEREL.EVDERELNumbers.IntegerValue(grdPositions.ActiveRow.Cells(SU.Fields.EmployeePositionKey.ToString).Value)
            End If
            If mintPositionEmployeeKey <= 0 Then
                grdEvaluations.Visible = False
            Else
                If Not grdPositions.ActiveRow Is Nothing Then
                    ' Only a new evaluation, one whose position key is still null, is stamped. Its
                    ' position key and its employee key are copied from the active position row,
                    ' so existing evaluations keep their values.
                    If e.Row.Cells(SU.Fields.EmployeePositionKey.ToString).Value Is System.DBNull.Value Then
                        ' Other wise we assign what is in the gridchild
                        e.Row.Cells(SU.Fields.EmployeePositionKey.ToString).Value = mintPositionEmployeeKey
                        e.Row.Cells(SU.Fields.EvaluationEmployeeKey.ToString).Value = _
                            grdPositions.ActiveRow.Cells(SU.Fields.PositionEmployeeKey.ToString).Value
                        grdEvaluations.RowUpdate(e.Row)
                    End If
                End If
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Hides the evaluations grid when there is no active position or its key is not above zero,
    ''' and resets the shared key in the first case. Otherwise it filters evaluations to the active
    ''' position, sorts them by due date, shows the grid and scrolls to the bottom.
    ''' </summary>
    Private Sub EvaluationsFind()
        Try
            If grdPositions.ActiveRow Is Nothing Then
                mintPositionEmployeeKey = 0
                grdEvaluations.Visible = False
                Return
            End If
            mintPositionEmployeeKey = EVDEREL.EVDERELNumbers.IntegerValue(grdPositions.ActiveRow.Cells(SU.Fields.EmployeePositionKey.ToString).Value)
            If mintPositionEmployeeKey <= 0 Then
                grdEvaluations.Visible = False
                Return
            End If
            ' Filters on EmployeePositionKey equal to the shared key, so only the active
            ' position's evaluations stay visible.
            grdEvaluations.ColumnFilterAdd(SU.Fields.EmployeePositionKey.ToString, 0, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, mintPositionEmployeeKey, True)
            grdEvaluations.SortedColumnsAdd(SU.Fields.EvaluationDueDateTime.ToString, 0, False, False)
            grdEvaluations.Visible = True
            grdEvaluations.ActiveRowScrollRegion.Scroll(Infragistics.Win.UltraWinGrid.RowScrollAction.Bottom)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

#End Region

#Region " Training tab "

    ''' <summary>
    ''' Same select, save and load sequence as the other child grids, aimed at dcTraining.
    ''' </summary>
    Private Sub grdTrainingEvents_SearchSelected(ByVal Sender As System.Object, ByVal e As JalnoRen.SasControls.GridEventArgs) Handles grdTrainingEvents.SearchSelected
        Try
            If DesignMode Then Return
            Dim lngKey As Long
            lngKey = e.Row.Cells(grdTrainingEvents.PrimaryKeyFieldName.ToString).Value
            If MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then Return
            FindInGrid(lngKey, grdTrainingEvents, dcTraining)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub dcTraining_AddNewAdditional(ByVal Sender As System.Object, ByVal e As JalnoRen.SasControls.DataEventArgs) Handles dcTraining.AddNewAdditional
        txtTrainingEventKey.Focus()
    End Sub
    Private Sub dcTraining_SaveAdditional(ByVal Sender As System.Object, ByVal e As JalnoRen.SasControls.DataEventArgs) Handles dcTraining.SaveAdditional
        Try
            'Make sure employee key is set.
            If e.SelectedDataRow(SU.Fields.EmployeeKey.ToString) Is System.DBNull.Value Then
                ' Training rows get the employee key from BatchKey when it is missing, as the
                ' other child tabs do.
                e.SelectedDataRow(SU.Fields.EmployeeKey.ToString) = dcTraining.BatchKey
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Handles both save and delete completion, clearing the main change flag and refreshing the
    ''' training list.
    ''' </summary>
    Private Sub dcTraining_SaveDone(ByVal Sender As System.Object, ByVal e As JalnoRen.SasControls.UpdateEventArgs) Handles dcTraining.DeleteDone, dcTraining.SaveDone
        SaveDone(e)
        dcMainDataControl.DataIsChanged = False
        dcTraining.SearchDataViewRefresh()
        txtTrainingEventKey.Focus()
    End Sub
    ''' <summary>
    ''' The duplicate check runs only for validations raised with ValidationCodes.Calculation. It
    ''' builds a separate view over the training grid's table, filtered to the chosen event key.
    ''' </summary>
    Private Sub txtTrainingEventKey_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtTrainingEventKey.TextBoxValidated
        Try
            If e.ValidateCode = ValidationCodes.Calculation Then
                Dim objView As New DataView
                objView.Table = grdTrainingEvents.DataView.Table
                objView.RowFilter = SU.Fields.TrainingEventKey.ToString & "=" & txtTrainingEventKey.PrimaryKeyValue.ToString
                If objView.Count > 0 Then
                    ' For a new record, any row already holding this event is a duplicate. For
                    ' example, choosing an event the employee already has shows the message and
                    ' marks the data invalid.
                    If dcTraining.DataIsNew Then
                        txtTrainingEventKey.ValidationChange("Employee is already scheduled for this event", "", ValidationCodes.Formatting)
                        dcTraining.DataValid = False
                    Else
                        ' For an existing record the match is a duplicate only when the first
                        ' matching row belongs to a different training record than the one being
                        ' edited.
                        If EVDEREL.EVDERELNumbers.IntegerValue(objView(0)(SU.Fields.TrainingEmployeeKey.ToString)) <> dcTraining.PrimaryKey Then
                            txtTrainingEventKey.ValidationChange("Employee is already scheduled for this event", "", ValidationCodes.Formatting)
                            dcTraining.DataValid = False
                        End If
                    End If


                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

#Region " Worker's compensation "
    Private Sub grdWorkCompInjuries_SearchSelected(ByVal Sender As System.Object, ByVal e As JalnoRen.SasControls.GridEventArgs) Handles grdWorkCompInjuries.SearchSelected
        Try
            If DesignMode Then Return
            Dim lngKey As Long
            lngKey = e.Row.Cells(grdWorkCompInjuries.PrimaryKeyFieldName.ToString).Value
            If MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then Return
            FindInGrid(lngKey, grdWorkCompInjuries, dcWorkComp)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' A new injury has no location yet, so site and building are both editable and the building
    ''' and room filters are rebuilt from the empty site. The claim panels are collapsed and hidden
    ''' because a new injury has no claims.
    ''' </summary>
    Private Sub dcWorkComp_AddNewAdditional(ByVal Sender As System.Object, ByVal e As JalnoRen.SasControls.DataEventArgs) Handles dcWorkComp.AddNewAdditional
        txtBuildingKey.Editable = True
        txtSiteKey.Editable = True
        BuildingFilters(txtSiteKey, txtBuildingKey)
        RoomFilters(txtSiteKey, txtBuildingKey, txtRoomKey)
        splWorkComp.Panel2Collapsed = True
        splWorkCompLeft.Panel1Collapsed = True
        panWorkCompClaims.Visible = False
        txtInjuryDateTime.Focus()
        Dim objView As DataView
        ' The previous-claim search view is requested first, and PreviousClaimFilter is applied
        ' after it.
        objView = txtPreviousClaimKey.SearchDataView(True, True)
        PreviousClaimFilter()
    End Sub
    Private Sub dcWorkComp_EditAdditional(ByVal Sender As System.Object, ByVal e As JalnoRen.SasControls.DataEventArgs) Handles dcWorkComp.EditAdditional
        ' A field is editable only while the one below it is blank. A chosen room locks the
        ' building, and a chosen building locks the site.
        txtBuildingKey.Editable = (txtRoomKey.TextBoxText = "")
        txtSiteKey.Editable = (txtBuildingKey.TextBoxText = "")
        BuildingFilters(txtSiteKey, txtBuildingKey)
        RoomFilters(txtSiteKey, txtBuildingKey, txtRoomKey)
        splWorkCompLeft.Panel1Collapsed = False
        splWorkComp.Panel2Collapsed = False
        ' The claims panel opens only when the edited record already has rows in the
        ' WorkerCompClaim table.
        If e.EditDataSet.Tables(SU.Tables.WorkerCompClaim.ToString).Rows.Count = 0 Then
            splWorkCompRight.Panel2Collapsed = True
            panWorkCompClaims.Visible = False
        Else
            splWorkCompRight.Panel2Collapsed = False
            panWorkCompClaims.Visible = True
        End If
        Dim objView As DataView
        objView = txtPreviousClaimKey.SearchDataView(True, True)
        PreviousClaimFilter()
        ' The main control's change flag is cleared after this layout and filter setup, so the
        ' setup itself does not leave the employee marked as changed.
        dcMainDataControl.DataIsChanged = False
    End Sub
#End Region

End Class
