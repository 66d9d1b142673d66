' Event handlers for an employee maintenance form's dependents, education history, expense account
' and wage sections, each driven by its own data control (dcDependents, dcEducation, dcWages) and
' the grids bound to that control's EditDataSet. When a record is loaded, the EditAdditional
' handlers rebuild relations and child filters. Grid row activation then re-filters the child grid
' (benefits under a dependent, payments under a continuing-education row). New grid rows get
' decreasing negative keys from the grid's NewRowKey. mintContinuingEducationKey is shared state
' that carries the active continuing-education key to the payments grid so that new payment rows
' can be stamped with their parent key.
Option Compare Text

Imports System.Data.SqlClient
Imports JalnoRen.SasControls
Imports EVDEREL
Imports JalnoRen.Business
Imports NortaNix
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win

Partial Public Class frmPrEmployees
    Inherits frmPrMaint

#Region " Beneficiaries "
    ''' <summary>
    ''' Runs when a dependents record is loaded for editing; it builds benefit rows for every
    ''' dependent, relates them to the dependents table and shows the active dependent's benefits.
    ''' </summary>
    Private Sub dcDependents_EditAdditional(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcDependents.EditAdditional
        Dim dv As DataView
        Dim drv As DataRowView

        Try
            ' The row count is used as a Boolean, so any nonzero count (for example 3) takes the
            ' merge branch and only zero takes the disabled branch.
            If dcDependents.EditDataSet.Tables(SU.Tables.TE0066_Dependent_benefits_Xref.ToString).Rows.Count Then
                ' Walks the rows of the first table in the edit set, which holds one row per
                ' dependent and carries the Dependent_ID read below.
                dv = New DataView(dcDependents.EditDataSet.Tables(0))
                For Each drv In dv
                    ' Merges benefit rows for each dependent ID into the TE0065 table so that the
                    ' filter in BenefitDependentsFind has rows to show for every dependent.
                    mbusHumanResources.MergedDataView(SU.Tables.TE0065_Dependent_Benefits, , dcDependents.EditDataSet, IntegerValue(drv.Row, SU.Fields.TE0038_Dependent_ID.ToString))
                Next

                With dcDependents.EditDataSet
                    ' EditAdditional can run more than once on the same data set, so the count
                    ' check adds the parent-child relation only on the first load.
                    If .Relations.Count = 0 Then
                        .Relations.Add(.Tables(0).Columns(SU.Fields.TE0038_Dependent_ID.ToString), .Tables(SU.Tables.TE0065_Dependent_Benefits.ToString).Columns(SU.Fields.TE0038_Dependent_ID.ToString))
                    End If
                End With

                ' Focuses the dependents grid before the benefit lookup so it reads an active row.
                grdDependents.Focus()

                BenefitDependentsFind()
            Else
                ' With no cross-reference rows there is nothing to relate, so the benefits grid
                ' shows the whole table but stays disabled.
                grdDependentsBenefits.DataView = New DataView(dcDependents.EditDataSet.Tables(SU.Tables.TE0065_Dependent_Benefits.ToString))
                grdDependentsBenefits.Enabled = False
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' After a save, clears the main form's changed flag and re-filters benefits, since saved rows
    ''' can carry new dependent keys.
    ''' </summary>
    Private Sub dcDependents_SaveDone(ByVal Sender As Object, ByVal e As UpdateEventArgs) Handles dcDependents.SaveDone
        Try
            SaveDone(e)
            dcMainDataControl.DataIsChanged = False
            BenefitDependentsFind()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Private Sub grdDependents_AfterRowActivate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdDependents.AfterRowActivate
        BenefitDependentsFind()
    End Sub

    ''' <summary>
    ''' The Find operation runs a partial search over the dependents grid.
    ''' </summary>
    Private Sub grdDependents_ButtonClicked(ByVal sender As System.Object, ByVal e As GridEventArgs) Handles grdDependents.ButtonClicked
        If e.Operation = ButtonPressed.Find Then
            grdDependents.SearchGridPartial()
        End If
    End Sub

    ''' <summary>
    ''' Gives a new dependent row a temporary key and builds its benefit rows at once, so the
    ''' benefits grid can show and edit them before the first save.
    ''' </summary>
    Private Sub grdDependents_SetGridRow(ByVal sender As System.Object, ByVal e As GridEventArgs) Handles grdDependents.SetGridRow
        Try
            If e.Row.Cells(SU.Fields.TE0038_Dependent_ID.ToString).Value Is DBNull.Value Then
                ' Decrementing before use gives each new row a distinct negative key; starting
                ' from 0, the first new row gets -1 and the next gets -2.
                grdDependents.NewRowKey -= 1
                e.Row.Cells(SU.Fields.TE0038_Dependent_ID.ToString).Value = grdDependents.NewRowKey
                grdDependents.RowUpdate(e.Row)
                ' Called after the key is written back so that the merged benefit rows carry the
                ' same temporary Dependent_ID as the new row.
                mbusHumanResources.MergedDataView(SU.Tables.TE0065_Dependent_Benefits, , dcDependents.EditDataSet, grdDependents.NewRowKey)
                BenefitDependentsFind()
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Points the benefits grid at the TE0065 rows that belong to the active dependent, or at an
    ''' empty set when no dependent is active or no cross-reference rows exist.
    ''' </summary>
    Private Sub BenefitDependentsFind()
        Dim dv As DataView
        Dim intDependentKey As Integer
        Try
            dv = New DataView(dcDependents.EditDataSet.Tables(SU.Tables.TE0065_Dependent_Benefits.ToString))
            ' The Or here is not short-circuited, so both tests are always evaluated; either one
            ' being true disables the grid.
            If grdDependents.ActiveRow Is Nothing Or dcDependents.EditDataSet.Tables(SU.Tables.TE0066_Dependent_benefits_Xref.ToString).Rows.Count = 0 Then
                grdDependentsBenefits.Enabled = False
                ' Filtering on a null dependent ID keeps rows of other dependents out of the
                ' disabled grid.
                dv.RowFilter = SU.Fields.TE0038_Dependent_ID.ToString & " is null "
                grdDependentsBenefits.DataView(True) = dv
                Exit Sub
            End If
            intDependentKey = IntegerValue(grdDependents.ActiveRow.Cells(SU.Fields.TE0038_Dependent_ID.ToString).Value)
            ' With an active dependent key of -2, the filter reads "<Dependent_ID field> = -2",
            ' which matches the benefit rows merged for that unsaved dependent.
            dv.RowFilter = SU.Fields.TE0038_Dependent_ID.ToString & " = " & intDependentKey.ToString
            ' The sort is applied only when the sequence column is present, because sorting a
            ' DataView on a missing column throws.
            If dv.Table.Columns.IndexOf(SU.Fields.TE0066_Benefits_Sequence.ToString) >= 0 Then
                dv.Sort = SU.Fields.TE0066_Benefits_Sequence.ToString
            End If
            grdDependentsBenefits.DataView(True) = dv
            grdDependentsBenefits.Enabled = True
            grdDependentsBenefits.SearchGridPartial()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
#End Region

#Region " Education History "
    ''' <summary>
    ''' On each education load, resets the continuing-education selection, relates the payments
    ''' table to the certification table by payment key, and re-filters the payments panel.
    ''' </summary>
    Private Sub dcEducation_EditAdditional(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcEducation.EditAdditional
        Try
            ' Collapsing the payments panel and zeroing the shared key first keeps the previous
            ' record's payment context from carrying over.
            splContinuingEducation.Panel2Collapsed = True
            mintContinuingEducationKey = 0
            With dcEducation.EditDataSet
                If .Relations.Count = 0 Then
                    .Relations.Add(.Tables(SU.Tables.TE0031_Payroll_Activity_Payments.ToString).Columns(SU.Fields.TE0031_Payment_Key.ToString), _
                        .Tables(SU.Tables.TE0023_Certification_Descriptions.ToString).Columns(SU.Fields.TE0031_Payment_Key.ToString))
                End If
            End With

            ContinuingEducationFilterChildren()
            grdEducationHistory.ControlFocus()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the payment-key value list after a save, since saved rows can replace temporary
    ''' keys.
    ''' </summary>
    Private Sub dcEducation_SaveDone(ByVal Sender As Object, ByVal e As UpdateEventArgs) Handles dcEducation.SaveDone
        Try
            SaveDone(e)
            dcMainDataControl.DataIsChanged = False
            EducationHistoryValueList()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' When validation fails, looks for the invalid row in the history grid, then the
    ''' continuing-education grid, then the payments grid, in that order.
    ''' </summary>
    Private Sub dcEducation_ValidateDone(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcEducation.ValidateDone
        Dim ultraRow As UltraGridRow
        Try
            If Not dcEducation.DataValid Then
                ultraRow = grdEducationHistory.InvalidRow
                If ultraRow Is Nothing Then ultraRow = grdContinuingEducation.InvalidRow
                If ultraRow Is Nothing Then
                    ultraRow = grdContinuingEducationPayments.InvalidRow
                    If Not ultraRow Is Nothing Then
                        ' A payments row hidden by the current filter belongs to another parent;
                        ' activating that parent's row lets the AfterRowActivate handler re-filter
                        ' the payments so the invalid row comes into view.
                        If ultraRow.IsFilteredOut Then
                            mintContinuingEducationKey = IntegerValue(ultraRow.Cells(SU.Fields.TE0031_Payment_Key.ToString).Value)
                            grdContinuingEducation.ActiveRow = grdContinuingEducation.SearchGrid(SU.Fields.TE0031_Payment_Key.ToString, , mintContinuingEducationKey)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows the payments panel filtered to the active continuing-education row, and records that
    ''' row's key in mintContinuingEducationKey.
    ''' </summary>
    Private Sub ContinuingEducationFilterChildren()
        Try
            If grdContinuingEducation.ActiveRow Is Nothing Then
                splContinuingEducation.Panel2Collapsed = True
                mintContinuingEducationKey = 0
                Exit Sub
            End If
            mintContinuingEducationKey = IntegerValue(grdContinuingEducation.ActiveRow.Cells(SU.Fields.TE0031_Payment_Key.ToString).Value)
            ' Keys of zero or below belong to rows that have not been saved yet or have no key, so
            ' their payments panel stays collapsed.
            If mintContinuingEducationKey <= 0 Then
                splContinuingEducation.Panel2Collapsed = True
            Else
                grdContinuingEducationPayments.ColumnFilterAdd(SU.Fields.TE0031_Payment_Key.ToString, , , mintContinuingEducationKey)
                ' Scrolls so the last filtered payment row is in view.
                grdContinuingEducationPayments.ActiveRowScrollRegion.Scroll(RowScrollAction.LastRowInWindow)
                splContinuingEducation.Panel2Collapsed = False
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the dropdown on the continuing-education grid's payment-key column from evaluation
    ''' rows that have a payment key, ordered by evaluation date.
    ''' </summary>
    Private Sub EducationHistoryValueList()
        Dim dv As DataView
        Dim column As UltraGridColumn
        Try
            dv = New DataView()
            dv.Table = dcEducation.EditDataSet.Tables(SU.Tables.TE0053_Performance_Evaluations.ToString)
            dv.Sort = SU.Fields.TE0053_Evaluation_Date.ToString
            ' Rows with a null payment key are excluded, because they have no value to map to a
            ' display entry.
            dv.RowFilter = "Not " & SU.Fields.TE0053_Payment_Key.ToString & " Is Null "
            With grdContinuingEducation
                column = .DisplayLayout.Bands(0).Columns(SU.Fields.TE0053_Payment_Key.ToString)
                ' Maps each payment key to its evaluation date, so the column shows dates while it
                ' stores keys.
                column.ValueList = .ValueListUpdate(SU.Fields.TE0053_Payment_Key.ToString, dv, SU.Fields.TE0053_Payment_Key.ToString, SU.Fields.TE0053_Evaluation_Date.ToString, True)
                column.PerformAutoResize(PerformAutoSizeType.None, True)
            End With
            column = Nothing
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Private Sub grdContinuingEducation_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdContinuingEducation.AfterRowActivate
        ContinuingEducationFilterChildren()
    End Sub

    ''' <summary>
    ''' The Find operation of this grid serves as its delete button; after a confirmation through
    ''' DeleteQuestion it removes the row and collapses the payments panel.
    ''' </summary>
    Private Sub grdContinuingEducation_ButtonClicked(ByVal sender As System.Object, ByVal e As GridEventArgs) Handles grdContinuingEducation.ButtonClicked
        Dim drv As DataRowView
        Dim dr As DataRow

        Try
            If e.Operation = ButtonPressed.Find Then
                ' This code is called from the default button when using the row add function.  Ignore it.
                If e.Row.ListObject Is Nothing Then Exit Sub

                ' An add row has no saved DataRow, so Nothing is passed to DeleteQuestion in that
                ' case.
                dr = Nothing
                If Not e.Row.IsAddRow Then
                    drv = CType(e.Row.ListObject, DataRowView)
                    dr = drv.Row
                End If

                Dim udsResults As UpdateResults = BusLayer.DeleteQuestion(Me, dcEducation, dr)
                ' An error number of 0 means the delete may proceed; an add row is just cancelled,
                ' while an existing row is deleted and the data control is marked changed so the
                ' delete is saved.
                If udsResults.ErrorNumber = 0 Then
                    If e.Cell.Row.IsAddRow Then
                        e.Cell.Row.CancelUpdate()
                    Else
                        e.Cell.Row.Delete(False)
                        grdContinuingEducation.SuDataControl.DataIsChanged = True
                    End If
                    ' Zeroing the shared key before re-filtering keeps payment rows of the deleted
                    ' parent from being stamped or shown.
                    mintContinuingEducationKey = 0
                    ContinuingEducationFilterChildren()
                ElseIf udsResults.ResultMessage = "" Then
                    StatusMessage("")
                Else
                    StatusMessage("Error deleting record.", True, udsResults.ResultMessage)
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps mintContinuingEducationKey on the row being set, handing out a negative temporary key
    ''' to new rows, so payment rows added next can be linked to it.
    ''' </summary>
    Private Sub grdContinuingEducation_SetGridRow(ByVal sender As System.Object, ByVal e As GridEventArgs) Handles grdContinuingEducation.SetGridRow
        Try
            If e.Row.Cells(SU.Fields.TE0031_Payment_Key.ToString).Value Is DBNull.Value Then
                ' New rows get decreasing negative keys: -1, then -2, and so on, from a NewRowKey
                ' of 0.
                grdContinuingEducation.NewRowKey -= 1
                e.Row.Cells(SU.Fields.TE0031_Payment_Key.ToString).Value = grdContinuingEducation.NewRowKey
                grdContinuingEducation.RowUpdate(e.Row)
                mintContinuingEducationKey = grdContinuingEducation.NewRowKey
            Else
                mintContinuingEducationKey = IntegerValue(e.Row.Cells(SU.Fields.TE0031_Payment_Key.ToString).Value)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the parent payment key on a new payment row, using the shared key, or the active
    ''' parent row's key when the shared key is still 0.
    ''' </summary>
    Private Sub grdContinuingEducationPayments_SetGridRow(ByVal sender As System.Object, ByVal e As GridEventArgs) Handles grdContinuingEducationPayments.SetGridRow
        Try
            If mintContinuingEducationKey = 0 And Not grdContinuingEducation.ActiveRow Is Nothing Then
                mintContinuingEducationKey = IntegerValue(grdContinuingEducation.ActiveRow.Cells(SU.Fields.TE0031_Payment_Key.ToString).Value)
            End If
            ' Filled rows need a null key, a known parent key and must be visible under the
            ' filter, so hidden rows of other parents keep their own key.
            If e.Row.Cells(SU.Fields.TE0031_Payment_Key.ToString).Value Is DBNull.Value And mintContinuingEducationKey <> 0 And Not e.Row.IsFilteredOut Then
                e.Row.Cells(SU.Fields.TE0031_Payment_Key.ToString).Value = mintContinuingEducationKey
                grdContinuingEducationPayments.RowUpdate(e.Row)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes an education history row after a Yes/No prompt and then clears that row's payment
    ''' key wherever it appears in the payments table.
    ''' </summary>
    Private Sub grdEducation_ButtonClicked(ByVal sender As System.Object, ByVal e As GridEventArgs) Handles grdEducationHistory.ButtonClicked
        Dim intPaymentKey As Integer
        Dim dr As DataRow
        Try
            If e.Operation = ButtonPressed.Find Then
                If e.Row Is Nothing Then Exit Sub
                If MessageBox.Show("Delete this row?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    If e.Row.IsAddRow Then
                        e.Row.CancelUpdate()
                    Else
                        intPaymentKey = IntegerValue(e.Row.Cells(SU.Fields.TE0053_Payment_Key.ToString).Value)
                        e.Row.Delete(False)
                        grdEducationHistory.SuDataControl.DataIsChanged = True
                        ' Only positive (saved) payment keys are cleared from other rows;
                        ' temporary keys of zero or below skip the sweep and the value list
                        ' rebuild.
                        If intPaymentKey > 0 Then
                            For Each dr In grdEducationHistory.SuDataControl.EditDataSet.Tables(SU.Tables.TE0031_Payroll_Activity_Payments.ToString).Rows
                                If IntegerValue(dr(SU.Fields.TE0053_Payment_Key.ToString)) = intPaymentKey Then
                                    dr(SU.Fields.TE0053_Payment_Key.ToString) = DBNull.Value
                                End If
                            Next
                            ' Rebuilds the dropdown so the deleted row's date no longer appears as
                            ' a choice.
                            EducationHistoryValueList()
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Opens a given employee on the wages tab; if saving pending changes is cancelled, the current
    ''' record stays as it is.
    ''' </summary>
    Public Sub EmployeeWagesDisplay(ByVal EmployeeKey As Integer)
        Try
            If MaintSave() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            dcMainDataControl.DataFind(EmployeeKey)
            tcEmployees.SelectedTab = tpWages.Tab
            BringToFront()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
            ' Any failure while loading is logged and the form is closed.
            FormClose(False)
        End Try
    End Sub

#Region " Expense Accounts "
    ''' <summary>
    ''' A click on a column header switches how expense splits are entered: the percent header hands
    ''' the job to WageExpensePercentSplits, and the amount header makes amounts editable and
    ''' percents read-only.
    ''' </summary>
    Private Sub grdExpenseAccounts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdExpenseAccounts.Click
        Dim element As UIElement
        Dim header As Infragistics.Win.UltraWinGrid.ColumnHeader
        Dim grd As JalnoRen.SasControls.SuGrid

        Try
            element = grdExpenseAccounts.GetUIElement()
            ' Clicks outside a selectable element, such as empty grid space, are ignored.
            If element Is Nothing Then Exit Sub
            If element.SelectableItem Is Nothing Then Exit Sub
            If TypeOf element.SelectableItem Is Infragistics.Win.UltraWinGrid.ColumnHeader Then
                header = CType(element.SelectableItem, Infragistics.Win.UltraWinGrid.ColumnHeader)
                grd = grdExpenseAccounts
                Select Case header.Column.Key
                    Case SU.Fields.TE0093_Expense_Percent.ToString
                        WageExpensePercentSplits()
                    Case SU.Fields.TE0092_Expense_Amount.ToString
                        grd.DisplayLayout.Bands(0).Columns(SU.Fields.TE0093_Expense_Percent.ToString).Header.Enabled = False
                        grd.ColumnCellActivation(SU.Fields.TE0093_Expense_Percent.ToString, Infragistics.Win.UltraWinGrid.Activation.Disabled, 0)
                        grd.DisplayLayout.Bands(0).Columns(SU.Fields.TE0092_Expense_Amount.ToString).Header.Enabled = True
                        grd.ColumnCellActivation(SU.Fields.TE0092_Expense_Amount.ToString, Infragistics.Win.UltraWinGrid.Activation.AllowEdit, 0)
                        ' The grid's Tag records the amount field as the current entry mode.
                        grd.Tag = SU.Fields.TE0092_Expense_Amount.ToString
                End Select
                grd = Nothing
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
#End Region

    Private Sub chkPayRateSameAsPrimaryPayCode_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkPayRateSameAsPrimaryPayCode.CheckStateChanged
        WagesPayRateSameAsPrimaryPayCode()
    End Sub

    Private Sub chkPrimaryPayCode_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkPrimaryPayCode.CheckStateChanged
        WagePrimaryPayCode()
    End Sub

    ''' <summary>
    ''' Cancels wage validation when the expense-account split fails the business-layer check, or
    ''' when the percents grid fails while its tab is visible.
    ''' </summary>
    Private Sub dcWages_ValidateDone(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcWages.ValidateDone
        Dim bolValid As Boolean

        Try
            bolValid = CType(BusLayer, Payroll).ValidateExpenseAccountGrid(grdExpenseAccounts, txtPayRate.TextBoxValue, True, False)
            If Not bolValid Then
                dcMainDataControl.DataValid(grdExpenseAccounts) = False
                e.Cancel = True
            End If
            ' The percents grid is checked only when its tab is visible, so other employees are
            ' not held to it.
            If tpWageIllinois.Tab.Visible Then
                bolValid = CType(BusLayer, Payroll).ValidatePercentsGrid(grdIllinoisEIS)
                If Not bolValid Then
                    dcMainDataControl.DataValid(grdExpenseAccounts) = False
                    e.Cancel = True
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the wage record picked in the search grid once any pending changes are saved; if the
    ''' user cancels the save, nothing is loaded.
    ''' </summary>
    Private Sub grdWages_SearchSelected(ByVal Sender As Object, ByVal e As GridEventArgs) Handles grdWages.SearchSelected
        Dim longKey As Long
        Try
            If Me.DesignMode Then Exit Sub
            ' The key is read before MaintSave runs, from the grid's primary key column.
            longKey = CLng(e.Row.Cells(grdWages.PrimaryKeyFieldName.ToString).Value)
            If MaintSave() = DialogResult.Cancel Then Exit Sub
            dcWages.DataFind(longKey)
            txtPayCodeKey.ControlFocus()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Private Sub chkWagesExpensed_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkWagesExpensed.CheckStateChanged
        WagesExpensed()
    End Sub

    ''' <summary>
    ''' Prepares a new wage record: no pay code type yet, wage fields not required, the current
    ''' fiscal year end, active, defaults applied and the cross-reference panel collapsed.
    ''' </summary>
    Private Sub dcWages_AddNewAdditional(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcWages.AddNewAdditional
        Try
            mintPayCodeTypeLkUpKey = 0
            WageFieldsRequired(False, ValidationCodes.None)
            txtPayCodeKey.ControlFocus()
            txtFiscalYearEnd.NewData(mintCurrentFiscalYearEnd)
            chkWageActive.NewData(True)
            WageFieldDefaults()
            WagesExpensed()
            splWagesBottom.Panel2Collapsed = True
            grdWagesXref.Tag = 0
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Sets validation rules from the pay code type and refreshes the cross-reference grid and the
    ''' search-grid selection for the loaded wage record.
    ''' </summary>
    Private Sub dcWages_EditAdditional(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcWages.EditAdditional
        Dim intEmployeewageKey As Nullable(Of Integer)

        Try
            ' During save events the pay code rules are already set, so this block runs only on an
            ' ordinary load.
            If Not dcWages.InDataSaveEvents Then
                mintPayCodeTypeLkUpKey = IntegerValue(txtPayCodeKey.SearchDataRowField(SU.Fields.TE0015_Pay_Code_Types_LookUp_Key))
                ' Type key 1063 makes the wage fields required; 1061, 1062 and 1064 leave them
                ' optional with the default validation code; any other key, including 0, sets no
                ' validation code.
                Select Case mintPayCodeTypeLkUpKey
                    Case 1063
                        WageFieldsRequired(True)
                    Case 1061, 1062, 1064
                        WageFieldsRequired(False)
                    Case Else
                        WageFieldsRequired(False, ValidationCodes.None)
                End Select
                WagesExpensed()
                ' Test for payment code being inactive
                If Not ToBoolean(txtPayCodeKey.SearchDataRowField(SU.Fields.TE0003_Active.ToString)) Then
                    txtPayCodeKey.ValidationChange(, "Inactive pay code")
                End If
            End If

            ' Unlike the block above, this part also runs on a reload during save, so the
            ' cross-references and grid selection follow the saved data.
            If Not dcWages.InDataSaveEvents Or e.Reloading Then
                ' intEmployeewageKey is never assigned, so the call gets a Nullable with no value.
                CType(BusLayer, Payroll).EmployeeWagesXReferences(grdWagesXref, dcMainDataControl.PrimaryKey, intEmployeewageKey)
                splWagesBottom.Panel2Collapsed = False
                If ActiveChildControl() Is grdWages Then
                    txtPayCodeKey.ControlFocus()
                End If
                grdWages.ActiveRow = grdWages.SearchGrid(dcWages.PrimaryKeyName.ToString, , dcWages.PrimaryKey)
                ' A record that was just added is not yet in the search view, so the view is
                ' refreshed and the lookup retried once.
                If grdWages.ActiveRow Is Nothing Then ' New Record
                    dcWages.SearchDataViewRefresh()
                    grdWages.ActiveRow = grdWages.SearchGrid(dcWages.PrimaryKeyName.ToString, , dcWages.PrimaryKey)
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Handles both save and delete completion: clears the changed flag, marks the wages grid as
    ''' not initialized and rechecks the percent totals.
    ''' </summary>
    Private Sub dcWages_SaveDone(ByVal Sender As Object, ByVal e As UpdateEventArgs) Handles dcWages.SaveDone, dcWages.DeleteDone
        Try
            SaveDone(e)
            dcMainDataControl.DataIsChanged = False
            grdWages.Initialized = False
            WagesTestPercentTotals()
            txtPayCodeKey.ControlFocus()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
End Class
