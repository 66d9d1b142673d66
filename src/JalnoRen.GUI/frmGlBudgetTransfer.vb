' Lets the user post a general-ledger batch's grid of account entries as budget entries, or update
' the batch's percentages instead, with the amount source picked from a fixed option list. On load
' the business layer is set from splTransfer. FormLoadedDataView then binds txtAmountToUse to an
' in-memory option table built by SetReferenceTables, seeds the fiscal-year end date from the
' batch close date and styles the grid. Choosing an option locks or unlocks grid columns and the
' date field, and Execute reads the same option back and calls one of two GeneralLedger methods
' with keys and dates from BatchDataRow. The option's integer Code ties these steps together: it
' is stored in the table, compared in the validation handler and parsed back in Execute.
Imports JalnoRen.Business
Imports JalnoRen.SasControls
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.Interfaces
Imports NortaNix
Imports EVDEREL


<System.CLSCompliant(False)> _
Public Class frmGlBudgetTransfer
    Inherits frmGLMaint

    ''' <summary>
    ''' Members take the implicit values 0 to 4 in declaration order (Actual=0, Batch=1, Balance=2,
    ''' Budget=3, Zero=4). These integers are the Code column values, so reordering the members
    ''' changes what every selected code means.
    ''' </summary>
    Private Enum TransferOptions
        Actual
        Batch
        Balance
        Budget
        Zero
    End Enum

    Private Sub frmGlAccountTransfer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            SetBusinessLayer(splTransfer)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            Try
                ' SetReferenceTables replaces this instance through its ByRef parameter, so the
                ' empty table created here is discarded.
                Dim dtAmountToUse As DataTable = New DataTable
                SetReferenceTables(dtAmountToUse)
                With txtAmountToUse
                    .KeyFieldName = .DataFieldName
                    .ValueMember = "Code"
                    .DisplayMember = "AmountToUse"
                    .SearchDataView = dtAmountToUse.DefaultView
                    .ColumnHide("Code", True)
                End With

                'Load default fiscal year date from the batch
                If BatchDataRow.Item(CType(SU.Fields.BatchCloseDate, SU.Fields).ToString) IsNot DBNull.Value Then
                    txtFiscalYearEndDate.Text = EVDERELDates.Format(BatchDataRow.Item(CType(SU.Fields.BatchCloseDate, SU.Fields).ToString), "MM/dd/yyyy")
                End If

                'Set grid properties
                BusLayer.SetControlProperties(grdBudgetTransfer)

            Catch ex As Exception
                LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name)
            End Try
        Finally
            ' Runs even after a logged error, so the loaded flag and busy state are reset whether
            ' or not binding succeeded.
            Me.bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False)
        End Try
    End Sub

    Protected Overrides Sub RecordCancel()
        ' When the grid is empty, cancel does nothing and the form stays open.
        If grdBudgetTransfer.Rows.Count > 0 Then
            If CancelQuestion() Then
                Me.dcMainDataControl.DataIsChanged = False
                Me.FormIsClosing = True
                Me.Close()
            End If
        End If
    End Sub

    Protected Overrides Sub Execute()
        Try
            Try
                If grdBudgetTransfer.Rows.Count = 0 Then
                    MessageBox.Show("There is nothing to post.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK)
                    Exit Sub
                End If

                If Not Me.dcMainDataControl.DataValidate Then
                    StatusMessage("Data failed validation.", True)
                    Exit Sub
                End If

                If MessageBox.Show("Do you want to post these entries to the budget batch?", SystemSettings.ApplicationTitle, _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
                FormBusy(True, "Processing...")

                ' Both Select branches below replace this placeholder; it is non-zero so that it
                ' would not read as success.
                Dim ret As New UpdateResults(-999, "Nothing to do")

                'Get the transfer option from the combo
                Dim TransOption As TransferOptions
                Try
                    ' PrimaryKeyValue holds the numeric Code, and Enum.Parse accepts numeric
                    ' strings, so "1" parses to Batch. A blank value throws and the method returns
                    ' without a message, though the outer Finally still clears the busy state.
                    TransOption = [Enum].Parse(GetType(TransferOptions), Convert.ToString(txtAmountToUse.PrimaryKeyValue).Trim())
                Catch ex As Exception
                    Exit Sub
                End Try

                'Process the transfer request
                Select Case TransOption

                    ' Only the batch key is passed here, with no dates, which matches the
                    ' fiscal-year date field being locked for this option.
                    Case Is = TransferOptions.Batch

                        'Update percentages from the batch
                        ret = DirectCast(mBusLayer, GeneralLedger).UpdateBatchPercentages(grdBudgetTransfer, EVDERELNumbers.IntegerValue(BatchDataRow, CType(SU.Fields.BatchKey, SU.Fields).ToString))

                    ' Actual, Balance, Budget and Zero all post entries. The enum name, such as
                    ' "Balance" rather than the display text "Budget Balance", is passed as the
                    ' transfer mode, together with the batch begin-effective date, the typed
                    ' fiscal-year end date and the batch transaction date.
                    Case Else

                        'Post budget entries
                        ret = DirectCast(mBusLayer, GeneralLedger).PostAccountTransfer(grdBudgetTransfer, EVDERELNumbers.IntegerValue(BatchDataRow, CType(SU.Fields.BatchKey, SU.Fields).ToString), _
                            EVDERELDates.DateValue(BatchDataRow, CType(SU.Fields.BatchBeginEffectiveDate, SU.Fields).ToString, True, False), _
                            EVDERELDates.DateValue(txtFiscalYearEndDate.TextBoxText, True), TransOption.ToString, SU.LookUpValues.EntryTypes.BudgetEntries, _
                            EVDERELDates.DateValue(BatchDataRow, CType(SU.Fields.TransactionDate, SU.Fields).ToString, True, False), "Budget Entry")

                End Select

                ' An ErrorNumber of zero means success and the form closes. Otherwise the result
                ' message is shown and the form stays open so the user can correct the entries and
                ' retry.
                If ret.ErrorNumber = 0 Then
                    FormBusy(False, "Accounts transferred successfully.", True)
                    Me.FormIsClosing = True
                    Me.Close()
                Else
                    StatusMessage("Error transferring accounts.", True, ret.ResultMessage)
                End If

            Catch ex As Exception
                LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name)
            End Try
        Finally
            FormBusy(False)
        End Try

    End Sub

    Private Sub txtAmountToUse_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtAmountToUse.TextBoxValidated
        If Me.DesignMode Then Exit Sub
        Try
            ' Compares the selected Code with the enum values, so Code 4 takes the Zero branch;
            ' Actual and Budget fall through to Case Else.
            Select Case EVDERELNumbers.IntegerValue(txtAmountToUse.PrimaryKeyValue)
                ' Batch makes percentages editable, clears and locks the batch name column, and
                ' locks the fiscal-year date.
                Case Is = TransferOptions.Batch
                    grdBudgetTransfer.ColumnCellActivation(CType(SU.Fields.TransactionPercent, SU.Fields).ToString, Activation.AllowEdit, 0)
                    grdBudgetTransfer.ColumnCellActivation(CType(SU.Fields.BatchName, SU.Fields).ToString, Activation.NoEdit, 0)
                    grdBudgetTransfer.ColumnCellClear(CType(SU.Fields.BatchName, SU.Fields).ToString, SasControls.ValidationCodes.NoValidationCode, 0)
                    Me.ControlEditable(txtFiscalYearEndDate, False, False)

                ' Zero and Balance both clear and lock the percent column while allowing the batch
                ' name; they differ only in whether the fiscal-year date can be edited.
                Case Is = TransferOptions.Zero

                    grdBudgetTransfer.ColumnCellActivation(CType(SU.Fields.TransactionPercent, SU.Fields).ToString, Activation.NoEdit, 0)
                    grdBudgetTransfer.ColumnCellClear(CType(SU.Fields.TransactionPercent, SU.Fields).ToString, SasControls.ValidationCodes.NoValidationCode, 0)
                    grdBudgetTransfer.ColumnCellActivation(CType(SU.Fields.BatchName, SU.Fields).ToString, Activation.AllowEdit, 0)
                    Me.ControlEditable(txtFiscalYearEndDate, False, False)

                Case Is = TransferOptions.Balance

                    grdBudgetTransfer.ColumnCellActivation(CType(SU.Fields.TransactionPercent, SU.Fields).ToString, Activation.NoEdit, 0)
                    grdBudgetTransfer.ColumnCellClear(CType(SU.Fields.TransactionPercent, SU.Fields).ToString, SasControls.ValidationCodes.NoValidationCode, 0)
                    grdBudgetTransfer.ColumnCellActivation(CType(SU.Fields.BatchName, SU.Fields).ToString, Activation.AllowEdit, 0)
                    Me.ControlEditable(txtFiscalYearEndDate, True, True, False)

                ' Actual, Budget and any unlisted code leave both columns and the fiscal-year date
                ' editable.
                Case Else

                    grdBudgetTransfer.ColumnCellActivation(CType(SU.Fields.TransactionPercent, SU.Fields).ToString, Activation.AllowEdit, 0)
                    grdBudgetTransfer.ColumnCellActivation(CType(SU.Fields.BatchName, SU.Fields).ToString, Activation.AllowEdit, 0)
                    Me.ControlEditable(txtFiscalYearEndDate, True, True, False)

            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            FormBusy(False)
        End Try
    End Sub

    ''' <summary>
    ''' ByRef is required because the method assigns a new DataTable; with ByVal the caller would
    ''' keep its empty, column-less table and the option control would show nothing. Rows are added
    ''' in enum order, and AcceptChanges marks them unchanged before binding.
    ''' </summary>
    Protected Sub SetReferenceTables(ByRef dtAmountToUse As DataTable)
        Try
            'Load batch info tables
            dtAmountToUse = New DataTable("TransferOptions")
            dtAmountToUse.Columns.Add(New DataColumn("Code", GetType(Integer)))
            dtAmountToUse.Columns.Add(New DataColumn("AmountToUse", GetType(String)))
            dtAmountToUse.Rows.Add(New Object() {TransferOptions.Actual, "Actual"})
            dtAmountToUse.Rows.Add(New Object() {TransferOptions.Batch, "Batch"})
            dtAmountToUse.Rows.Add(New Object() {TransferOptions.Balance, "Budget Balance"})
            dtAmountToUse.Rows.Add(New Object() {TransferOptions.Budget, "Budget"})
            dtAmountToUse.Rows.Add(New Object() {TransferOptions.Zero, "Zero"})
            dtAmountToUse.AcceptChanges()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

End Class
