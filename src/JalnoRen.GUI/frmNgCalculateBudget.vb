' Maintains a budget payroll batch by overriding the base form's search, add, edit, validate,
' save, delete and execute hooks. Editing copies the lowest-order period row's accrual year and
' deduction frequency into the header fields, and saving writes them back: every period's accrual
' date is set to 1 January of the tax year and the row is marked as a Budget payroll. The budget
' batch lookup only shows entries tied to this batch or to none. Execute saves and validates
' before handing the batch key to the run-process form.
Option Compare Text
Imports NortaNix
Imports NortaNix.SU
Imports EVDEREL
Imports JalnoRen.Business
Imports JalnoRen.SasControls
Imports System.Data.SqlClient
Partial Public Class frmNgCalculateBudget

#Region "Loading data"
    ' ------------------------------------------------------------------------
    Private Sub frmPrRun_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every search made from this form passes @Posted as False.
        SearchParameters = New System.Data.SqlClient.SqlParameter() {New SqlParameter("@Posted", False)}
        SetBusinessLayer(splMain)
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        ' The current year becomes the tax year default before the base class fills the form.
        txtTaxYear.DefaultText = Date.Today.Year.ToString
        MyBase.FormLoadedDataView(FormDataIsLoaded)
    End Sub
#End Region

#Region "Batch handling"
    ' ------------------------------------------------------------------------
    Protected Overrides Sub BatchSearch()
        ' The earlier busy state is captured so the Finally block only clears the busy indicator
        ' when this call was the one that set it.
        Dim pvIsBusy As Boolean = FormIsBusy()
        Try
            FormBusy(True, "Search loading...")
            ' Cancelling the search marks the form as canceled and closes it.
            Select Case dcMainDataControl.Search()
                Case SearchSelection.Cancel
                    FormCanceled = True
                    FormClose(False)
            End Select
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            If Not pvIsBusy Then FormBusy(False, "")
        End Try
    End Sub

    ' ------------------------------------------------------------------------
    Protected Overrides Sub AddNewAdditional(ByVal e As DataEventArgs)
        ' A package key above zero prefills the package and its default description; zero or less
        ' leaves both blank.
        If _PackageKey > 0 Then
            txtPackageKey.NewData(Nothing, _PackageKey, ValidationCodes.Pass)
            DefaultBatchDescription()
        End If
        FilterBudgetBatches()
        MyBase.AddNewAdditional(e)
    End Sub

    ' ------------------------------------------------------------------------
    Protected Overrides Sub DeleteBatch(ByVal Ask As Boolean)
        Try
            ' Passing Ask as False deletes without confirmation.
            If Ask AndAlso MessageBox.Show("Do you want to delete this batch?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

            ' A nonzero error number keeps the form open. On success DataIsChanged is cleared
            ' first, so the close does not treat the record as having pending changes.
            Select Case dcMainDataControl.DataDelete().ErrorNumber
                Case Is <> 0 : MessageBox.Show("Unable to delete batch.", SystemSettings.ApplicationTitle)
                Case Else
                    dcMainDataControl.DataIsChanged = False
                    FormClose(False)
            End Select
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ' ------------------------------------------------------------------------
    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        Try
            ' Sorting by period order makes row 0 the first period. Its accrual date supplies the
            ' tax year, so an accrual date in year Y shows tax year Y.
            Dim vwWeekNumbers As DataView = New DataView(e.EditDataSet.Tables(Tables.pr_PackagePeriodNumber.ToString))
            If vwWeekNumbers.Count > 0 Then
                vwWeekNumbers.Sort = Fields.paPeriodOrder.ToString
                txtTaxYear.NewData(EVDERELDates.DateValue(vwWeekNumbers(0).Row, Fields.paAccrualDate.ToString, True, False).Year, ValidationCodes.Requested)
                txtDeductionFrequencyLkUpKey.NewData(vwWeekNumbers(0).Row, ValidationCodes.Requested)
            End If

            ' The opened batch key is stored as the last batch.
            With New dsSavedSettings
                .SaveSetting(dsSavedSettings.Fields.LastBatchKey, dcMainDataControl.PrimaryKey)
                .Dispose()
            End With
            FilterBudgetBatches()
            ' After filtering, an empty budget batch box is flagged as a failed entry.
            If txtBudgetBatchKey.TextBoxText = "" Then txtBudgetBatchKey.ValidationChange("Invalid entry.", ValidationCodes.Failed)
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            MyBase.EditAdditional(e)
        End Try
    End Sub

    ' ------------------------------------------------------------------------
    Private Sub FilterBudgetBatches()
        ' The two Or filters show rows whose budget batch key is this batch's key or 0. For batch
        ' 57, rows holding 57 or 0 stay visible. CInt throws if the primary key is not numeric.
        txtBudgetBatchKey.FilterGrid(New ColumnFilter() _
                                   {New ColumnFilter(Fields.btBudgetBatchKey.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, CInt(dcMainDataControl.PrimaryKey), Infragistics.Win.UltraWinGrid.FilterLogicalOperator.Or),
                                    New ColumnFilter(Fields.btBudgetBatchKey.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, 0, Infragistics.Win.UltraWinGrid.FilterLogicalOperator.Or)})
    End Sub

    ' ------------------------------------------------------------------------
    Protected Overrides Sub SaveAdditional(ByVal e As DataEventArgs)
        Try
            Dim vwWeekNumbers As DataView = New DataView(e.EditDataSet.Tables(Tables.pr_PackagePeriodNumber.ToString))
            ' With no period rows, one is created with order 1 and filled from the header fields,
            ' so every saved batch has at least one period.
            If vwWeekNumbers.Count = 0 Then
                vwWeekNumbers.Table.Rows.Add(vwWeekNumbers.Table.NewRow)
                vwWeekNumbers(0)(Fields.paPeriodOrder.ToString) = 1
                vwWeekNumbers.Sort = Fields.paPeriodOrder.ToString
                ' Because day and month are both 1, the result does not depend on which of the two
                ' the date format reads first. An empty or non-numeric tax year makes CDate throw,
                ' and that is logged here.
                vwWeekNumbers(0)(Fields.paAccrualDate.ToString) = CDate("1/1/" & txtTaxYear.TextBoxText)
                vwWeekNumbers(0)(Fields.paDeductionFreqLkupKey.ToString) = txtDeductionFrequencyLkUpKey.PrimaryKeyValue
            Else
                ' Existing rows only get their accrual dates rewritten; their deduction frequency
                ' is left as it is.
                For Each vwWeekNumber As DataRowView In vwWeekNumbers
                    vwWeekNumber(Fields.paAccrualDate.ToString) = CDate("1/1/" & txtTaxYear.TextBoxText)
                Next
            End If

            e.SelectedDataRow(Fields.PayrollType.ToString) = LookUpValues.PayrollTypes.Budget
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            ' The base save runs even when the code above throws.
            MyBase.SaveAdditional(e)
        End Try
    End Sub

    ' ------------------------------------------------------------------------
    Protected Overrides Sub ValidateDone(ByVal e As DataEventArgs)
        Try
            ' A blank description is replaced by the default and marked valid, so it cannot fail
            ' validation.
            If txtBatchDescription.TextBoxText = "" Then
                DefaultBatchDescription()
                txtBatchDescription.NewData(txtBatchDescription.DefaultText, ValidationCodes.Valid)
            End If
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            MyBase.ValidateDone(e)
        End Try
    End Sub

    ' ------------------------------------------------------------------------
    Private Sub txtPackageKey_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtPackageKey.TextBoxValidated
        DefaultBatchDescription()
    End Sub

    ' ------------------------------------------------------------------------
    Private Sub DefaultBatchDescription()
        ' The default description is the form caption followed by the package key text.
        txtBatchDescription.DefaultText = Text & " " & txtPackageKey.TextBoxText
        ' While the box is empty, its validation state is reset so the new default is not judged
        ' against an earlier result.
        If txtBatchDescription.TextBoxText = "" Then txtBatchDescription.ValidCode = ValidationCodes.None
    End Sub

    ' ------------------------------------------------------------------------
    Private Sub grdWeekNumbers_CellValidated(ByVal Sender As Object, ByVal e As SasControls.GridEventArgs) Handles grdWeekNumbers.CellValidated
        ' The handler reacts only to key-up edits in the deduction frequency column. It then reads
        ' the frequency from the lowest-order row, not necessarily the edited cell, into the
        ' header field.
        If e.Cell.Column.Key = Fields.paDeductionFreqLkupKey.ToString AndAlso e.Operation = ButtonPressed.KeyUp Then
            If Not e.Cell.Value Is DBNull.Value Then
                Dim vwNumbers As New DataView(grdWeekNumbers.DataView.Table, "", Fields.paPeriodOrder.ToString, DataViewRowState.CurrentRows)
                If vwNumbers.Count > 0 AndAlso vwNumbers(0)(Fields.paDeductionFreqLkupKey.ToString) IsNot DBNull.Value Then
                    txtDeductionFrequencyLkUpKey.NewData("", vwNumbers(0)(Fields.paDeductionFreqLkupKey.ToString), ValidationCodes.Valid)
                End If
            End If
        End If
    End Sub
#End Region

#Region "Maintenance buttons"
    ' ------------------------------------------------------------------------------------------------------
    Protected Overrides Sub Execute()
        Try
            ' The batch continues only when the save was not cancelled and the record already
            ' exists; a new record never starts a calculation.
            If MaintSave(True, True, False) <> Windows.Forms.DialogResult.Cancel AndAlso Not dcMainDataControl.DataIsNew Then
                If dcMainDataControl.DataValidate = False Then
                    Exit Sub
                Else
                    If MessageBox.Show("Do you want to continue calculating the payroll?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        ' When a run-process form is already open, it is brought up instead and
                        ' this form stays open.
                        If Not frmMaint.ShowLoadedForm(Forms.frmPrRunProcess.ToString) Then
                            Dim fmMaint As New frmPrRunProcess
                            ' Permissions are applied to the new form before it receives the batch
                            ' key and is shown.
                            SubFormPermission(fmMaint)
                            fmMaint.BatchKey = dcMainDataControl.PrimaryKey
                            fmMaint.Show()
                            FormClose(False)
                        End If
                    End If
                End If
            End If
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region

End Class
