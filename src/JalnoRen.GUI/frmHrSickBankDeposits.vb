' Posts sick bank deposits. The user picks a sick bank, a deposit date, units, a fiscal year range
' and a pay code, and a grid lists employees whose balances each give up the entered units to the
' bank. Validating the sick bank key loads its row into drSickBanks, which the units, deposit date
' and upper-limit checks then read; validating the key or the date reloads the grid through
' DisplayGrid. Selecting or clearing an employee goes through SelectedValueChanged, which
' recalculates that row's remaining balance and keeps mintDepositCount in step, so the projected
' bank balance equals the current balance plus count times units. Execute checks everything, asks
' for a batch, and hands three parameter sets plus the selected rows to the business layer in one
' call, while ordinary saving is disabled.
Option Compare Text
Option Strict On
Option Explicit On
Imports EVDEREL
Imports System.Windows.Forms
Imports JalnoRen.Data
Imports JalnoRen.Business
Imports JalnoRen.SasControls
Imports NortaNix

Partial Public Class frmHrSickBankDeposits
    Inherits GUI.frmHrMaint
    ''' <summary>
    ''' Number of rows counted as selected, used to project the bank's new balance. DisplayGrid
    ''' resets it to 0 and only SelectedValueChanged moves it, one step at a time, so it stays
    ''' accurate only if that method runs once per real change of the Selected value.
    ''' </summary>
    Private mintDepositCount As Integer = 0

    ''' <summary>
    ''' Row for the chosen sick bank, or Nothing when the key is not valid. It supplies the current
    ''' balance, upper limit and negative-balance permission, and is handed to the units and deposit
    ''' date boxes as their validation information.
    ''' </summary>
    Private drSickBanks As DataRow

    ''' <summary>
    ''' Binds the business layer to the inner panel, defaults the deposit date to today, and
    ''' cross-links the fiscal year begin and end boxes so each is validated against the other.
    ''' </summary>
    Private Sub frmHrSickBankDeposits_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SetBusinessLayer(panInner)
        Me.txtDepositDate.DefaultText = Date.Today.ToString("MM/dd/yyyy")

        Me.txtFiscalYearBegin.ValidationInformation = Me.txtFiscalYearEnd
        Me.txtFiscalYearEnd.ValidationInformation = Me.txtFiscalYearBegin
        Me.txtPayCodeKey.ProcedureSearch = SU.Procedures.Search.SearchHrPayCodes

    End Sub

    ''' <summary>
    ''' Acts only on the Email toolbar tool, and only while the deposits grid is showing, since the
    ''' mail goes to employees listed in that grid.
    ''' </summary>
    Protected Overrides Sub RunReport(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Dim strToolKey As String

        strToolKey = e.Tool.Key
        If strToolKey = GUI.frmMaint.Tools.Email.ToString Then
            If panDeposits.Visible Then
                Email()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Lets the user choose between the selected and unselected employees, then passes that choice,
    ''' the grid and the Selected column to SendEmail. A canceled dialog sends nothing, and any
    ''' exception is logged rather than raised.
    ''' </summary>
    Private Sub Email()

        Dim dsTypes As Business.dsEmailSelection
        Dim frmSelect As frmSuEmailSelection

        Try
            dsTypes = New Business.dsEmailSelection
            dsTypes.EmployeeSelections.Rows.Add(New Object() {0, "Selected"})
            dsTypes.EmployeeSelections.Rows.Add(New Object() {0, "Unselected"})

            frmSelect = New frmSuEmailSelection
            frmSelect.SendOptionsText = "Send to which employees?"
            frmSelect.EmailSelections = dsTypes
            SubFormPermission(frmSelect)
            frmSelect.ShowDialog()
            If Not frmSelect.Canceled Then

                SendEmail(dsTypes, grdSickBankDeposits, SU.Fields.Selected)

            End If
        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Refreshes everything when the sick bank changes. On a valid key it loads the bank row, hands
    ''' it to the units and deposit date boxes, rechecks boxes that were already valid against the
    ''' new bank, reloads the grid, and sets the current balance. The projected new balance starts
    ''' equal to the current balance because DisplayGrid has just reset the deposit count to 0.
    ''' </summary>
    Private Sub txtSickBankKey_TextBoxValidated(ByVal sender As System.Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtSickBankKey.TextBoxValidated

        Try

            If e.ValidateCode = ValidationCodes.Valid Then

                drSickBanks = BusLayer.GetDataRow(SU.Procedures.Select.SelectHrSickBanks.ToString, "@Key", txtSickBankKey.PrimaryKeyValue)

                If Not drSickBanks Is Nothing Then

                    txtDepositDate.ValidationInformation = drSickBanks
                    txtUnits.ValidationInformation = drSickBanks

                    ' Only boxes that already hold valid data are revalidated with the Display
                    ' code, so their results reflect the newly loaded bank row.
                    If txtUnits.ValidCode = ValidationCodes.Valid Then
                        txtUnits.ValidateControl(ValidationCodes.Display)
                    End If

                    If txtDepositDate.ValidCode = ValidationCodes.Valid Then
                        txtDepositDate.ValidateControl(ValidationCodes.Display)
                    End If

                    If txtFiscalYearBegin.ValidCode = ValidationCodes.Valid Then
                        txtFiscalYearBegin.ValidateControl(ValidationCodes.Display)
                    End If

                    If txtFiscalYearEnd.ValidCode = ValidationCodes.Valid Then
                        txtFiscalYearEnd.ValidateControl(ValidationCodes.Display)
                    End If


                    DisplayGrid()

                    Dim dr As DataRow = BusLayer.GetDataRow(SU.Procedures.Select.SelectHrSickBanksEmployeesSumPreviousLeave.ToString, _
                        "@SickBankKey", txtSickBankKey.PrimaryKeyValue)

                    ' Current balance is the bank's own balance plus the summed previous leave;
                    ' for example, 40 and 12 give 52.
                    txtCurrentBalance.NewData(EVDERELNumbers.DecimalValue(drSickBanks, SU.Fields.CurrentBalance.ToString) + _
                        EVDERELNumbers.DecimalValue(dr, SU.Fields.PreviousBalance.ToString), ValidationCodes.MissingInformation)

                    txtNewBalance.NewData(txtCurrentBalance.TextBoxValue, ValidationCodes.MissingInformation)

                    ControlEditable(txtPayCodeKey, True, True, True)

                    ' Limits the pay code search to codes tied to this leave. When exactly one
                    ' exists it is filled in automatically; otherwise the user must choose one.
                    Dim dv As DataView = BusLayer.GetDataView(SU.Procedures.Search.SearchHrSickBanksPayCodesForLeave.ToString, _
                        "@LeaveKey", txtSickBankKey.PrimaryKeyValue)

                    txtPayCodeKey.SearchDataView = dv
                    If dv.Count = 1 Then
                        txtPayCodeKey.PrimaryKeyValue = dv(0).Item(SU.Fields.PayCodeKey.ToString)
                    End If

                End If

            Else

                ' With no valid bank, nothing downstream may use the old row, so the row is
                ' cleared, the units range collapses to 0..0, and the deposit area and pay code
                ' are turned off.
                drSickBanks = Nothing
                panDeposits.Visible = False
                txtUnits.Minimum = 0
                txtUnits.Maximum = 0
                txtFiscalYearBegin.ValidCode = ValidationCodes.Display
                txtFiscalYearEnd.ValidCode = ValidationCodes.Display

                ControlEditable(txtPayCodeKey, False, False, True)

            End If

            ' Runs on both paths, so after an invalid key the units box holds Nothing as its
            ' validation information. The new balance is then rechecked against the bank's upper
            ' limit.
            txtUnits.ValidationInformation = drSickBanks
            NewBalanceValidate()

        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The deposit date is a parameter of the grid query, so the grid is reloaded, which zeroes the
    ''' deposit count. The projected balance is therefore reset to the current balance before the
    ''' limit check.
    ''' </summary>
    Private Sub txtDepositDate_TextBoxValidated(ByVal sender As System.Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtDepositDate.TextBoxValidated
        DisplayGrid()
        txtNewBalance.NewData(txtCurrentBalance.TextBoxValue, ValidationCodes.MissingInformation)
        NewBalanceValidate()
    End Sub

    ''' <summary>
    ''' When the grid is shown, a change in units only needs the selected rows and the projected
    ''' balance recomputed. Otherwise the change may complete the inputs enough for the grid to
    ''' appear.
    ''' </summary>
    Private Sub txtUnits_TextBoxValidated(ByVal sender As System.Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtUnits.TextBoxValidated

        If panDeposits.Visible Then
            GridRefigureAmounts()
        Else
            DisplayGrid()
        End If

    End Sub
    ''' <summary>
    ''' The begin date may not fall after the deposit date, and both must already be valid before
    ''' they are compared. A failure also marks the whole data control invalid, so DataValidate in
    ''' Execute stops the post.
    ''' </summary>
    Private Sub txtFiscalYearBegin_TextBoxValidated(ByVal sender As System.Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtFiscalYearBegin.TextBoxValidated

        Try

            If txtFiscalYearBegin.ValidCode = ValidationCodes.Valid And _
                txtDepositDate.ValidCode = ValidationCodes.Valid Then

                If CDate(txtFiscalYearBegin.TextBoxText) > CDate(txtDepositDate.TextBoxText) Then
                    txtFiscalYearBegin.ValidationChange("Date cannot be greater than deposit date.", "", ValidationCodes.Invalid, True)
                    dcMainDataControl.DataValid = False
                End If

            End If

        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors the begin check: the end date may not fall before the deposit date, and a failure
    ''' likewise invalidates the data control.
    ''' </summary>
    Private Sub txtFiscalYearEnd_TextBoxValidated(ByVal sender As System.Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtFiscalYearEnd.TextBoxValidated

        Try

            If txtFiscalYearEnd.ValidCode = ValidationCodes.Valid And _
                txtDepositDate.ValidCode = ValidationCodes.Valid Then

                If CDate(txtFiscalYearEnd.TextBoxText) < CDate(txtDepositDate.TextBoxText) Then
                    txtFiscalYearEnd.ValidationChange("Date cannot be less than deposit date.", "", ValidationCodes.Invalid, True)
                    dcMainDataControl.DataValid = False
                End If

            End If

        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Compares the projected new balance with the bank's upper limit; a limit of 0 or less means
    ''' there is no limit. For example, a limit of 100, a current balance of 80 and 3 deposits of 8
    ''' units give 104, which is marked invalid and returns False. Execute requires True before
    ''' posting.
    ''' </summary>
    Private Function NewBalanceValidate() As Boolean

        Dim decUpper As Decimal

        decUpper = EVDERELNumbers.DecimalValue(drSickBanks, SU.Fields.UpperLimit.ToString)
        If decUpper > 0 And txtNewBalance.TextBoxValue > decUpper Then
            txtNewBalance.ValidationChange("Upper limit exceeded.", "", ValidationCodes.Invalid)
            Return False
        Else
            txtNewBalance.ValidationChange("", "", ValidationCodes.Valid)
            Return True
        End If

    End Function

    ''' <summary>
    ''' The prompt is reached only for banks that allow negative balances. If any selected employee
    ''' would end below zero, the user must confirm, and Cancel is the default button. Returns False
    ''' on Cancel or on any exception, and True otherwise.
    ''' </summary>
    Private Function EmployeeBalanceValidate() As Boolean

        Try

            If EVDERELMisc.BooleanValue(drSickBanks, SU.Fields.AllowNegativeBalance.ToString) Then

                ' A fresh view over the grid's underlying table, so the grid's own column filters
                ' do not hide rows from this check.
                Dim dv As New DataView(grdSickBankDeposits.DataView.Table)
                dv.RowFilter = SU.Fields.Selected.ToString & "=True and " & SU.Fields.BalanceAmount.ToString & "<0"

                If dv.Count > 0 Then
                    If MessageBox.Show("Do you want to post with negative balances?", _
                        SystemSettings.ApplicationTitle, MessageBoxButtons.OKCancel, _
                        MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Cancel Then

                        Return False

                    End If
                End If

            End If

        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
            Return False
        End Try

        Return True

    End Function

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        SelectUnselectAll(True)
    End Sub

    Private Sub btnUnselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnselectAll.Click
        SelectUnselectAll(False)
    End Sub

    ''' <summary>
    ''' Sets the Selected flag on every row that a grid filter does not hide, routing each change
    ''' through SelectedValueChanged so balances and the count follow.
    ''' </summary>
    Private Sub SelectUnselectAll(ByVal Selected As Boolean)

        Dim dr As Infragistics.Win.UltraWinGrid.UltraGridRow

        Try
            ' A pending edit in the active cell is committed first, so its value is in the row
            ' before rows are compared and recalculated.
            If grdSickBankDeposits.ActiveCell Is Nothing Then
                'do nothing
            Else
                If grdSickBankDeposits.ActiveCell.IsInEditMode And grdSickBankDeposits.ActiveCell.DataChanged Then
                    grdSickBankDeposits.ActiveRow.Tag = ValidationCodes.ValidChange
                    grdSickBankDeposits.ActiveRow.Update()
                End If
            End If

            Dim enumRows As Infragistics.Win.UltraWinGrid.RowEnumerator = grdSickBankDeposits.Rows.GetEnumerator()
            While enumRows.MoveNext()
                dr = enumRows.Current
                If Not dr.IsFilteredOut Then
                    ' Only rows whose value actually differs are touched. Flipping a row already
                    ' in the target state would move mintDepositCount a second time for the same
                    ' row.
                    If CBool(dr.Cells(SU.Fields.Selected.ToString).Value) <> Selected Then
                        dr.Cells(SU.Fields.Selected.ToString).Value = Selected
                        SelectedValueChanged(dr.Cells(SU.Fields.Selected.ToString))
                        dr.Update()
                    End If

                End If
            End While

        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Recomputes BalanceAmount for every selected row after units change, including rows hidden by
    ''' a grid filter, and flags negative results as warnings. Unselected rows keep their value, and
    ''' the deposit count is unchanged because no selection changed.
    ''' </summary>
    Private Sub GridRefigureAmounts()

        Dim dr As Infragistics.Win.UltraWinGrid.UltraGridRow
        Dim decCalc As Decimal

        Try

            If grdSickBankDeposits.ActiveCell Is Nothing Then
                'do nothing
            Else
                If grdSickBankDeposits.ActiveCell.IsInEditMode And grdSickBankDeposits.ActiveCell.DataChanged Then
                    grdSickBankDeposits.ActiveRow.Tag = ValidationCodes.ValidChange
                    grdSickBankDeposits.ActiveRow.Update()
                End If
            End If

            Dim enumRows As Infragistics.Win.UltraWinGrid.RowEnumerator = grdSickBankDeposits.Rows.GetEnumerator()
            While enumRows.MoveNext()
                dr = enumRows.Current
                If CBool(dr.Cells(SU.Fields.Selected.ToString).Value) Then
                    decCalc = EVDERELNumbers.DecimalValue(dr.Cells(SU.Fields.BeginningBalance.ToString).Value) - _
                        txtUnits.TextBoxValue
                    dr.Cells(SU.Fields.BalanceAmount.ToString).Value = decCalc
                    If decCalc < 0 Then
                        grdSickBankDeposits.ValidationChange(dr.Cells(SU.Fields.BalanceAmount.ToString), "", ValidationCodes.Warning)
                    Else
                        grdSickBankDeposits.ValidationChange(dr.Cells(SU.Fields.BalanceAmount.ToString), "", ValidationCodes.Valid)
                    End If
                    dr.Update()
                End If
            End While

            'recalc position
            txtNewBalance.NewData(txtCurrentBalance.TextBoxValue + (mintDepositCount * txtUnits.TextBoxValue), ValidationCodes.MissingInformation)
            ' The projected balance just set uses the selected-row count; for example, a current
            ' balance of 52 with 3 rows at 8 units gives 76, which is then checked against the
            ' upper limit.
            NewBalanceValidate()

        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Reloads the employee list for the chosen bank and deposit date and shows the deposit area,
    ''' or hides the area if either input is not valid. The deposit count is zeroed on every call,
    ''' so callers reset the projected balance to the current balance afterwards.
    ''' </summary>
    Private Sub DisplayGrid()

        Dim SqlParameters As SqlClient.SqlParameter()
        Dim dv As DataView
        Try

            mintDepositCount = 0
            If txtSickBankKey.ValidCode = SasControls.ValidationCodes.Valid And
                txtDepositDate.ValidCode = SasControls.ValidationCodes.Valid Then

                SqlParameters = New SqlClient.SqlParameter(1) {}
                SqlParameters(0) = New SqlClient.SqlParameter("@SickBankKey", txtSickBankKey.PrimaryKeyValue)
                SqlParameters(1) = New SqlClient.SqlParameter("@EntryDate", CDate(txtDepositDate.TextBoxText))
                dv = BusLayer.GetDataView(SU.Procedures.Select.SelectHrSickBanksDepositsForAdjustment.ToString, SqlParameters)

                grdSickBankDeposits.DataView = dv
                ' Column filters left from a previous load would hide rows of the new list, and
                ' SelectUnselectAll skips filtered rows.
                grdSickBankDeposits.DisplayLayout.Bands(0).ColumnFilters.ClearAllFilters()

                panDeposits.Visible = True

            Else

                panDeposits.Visible = False
                Exit Sub

            End If

        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Reacts only to a changed value in the active cell. A cell still in edit mode has its row
    ''' updated first, so the new checkbox value is committed before SelectedValueChanged reads it.
    ''' </summary>
    Private Sub grdSickBankDeposits_CellChange(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdSickBankDeposits.CellChange

        Try
            If e.Cell.DataChanged And e.Cell.IsActiveCell Then

                If e.Cell.IsInEditMode Then e.Cell.Row.Update()

                If e.Cell.Column.Key = SU.Fields.Selected.ToString Then
                    SelectedValueChanged(e.Cell)
                End If

            End If
        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Applies one selection change to its row and to the running count. When selected,
    ''' BalanceAmount becomes the beginning balance minus units; for example, 10 minus 16 gives -6,
    ''' flagged as a warning. When cleared, BalanceAmount returns to the beginning balance and the
    ''' count drops by one. CellChange and SelectUnselectAll call it once per real change, which
    ''' keeps the count right.
    ''' </summary>
    Private Sub SelectedValueChanged(ByVal Cell As Infragistics.Win.UltraWinGrid.UltraGridCell)

        Try

            With Cell
                Dim decCalc As Decimal

                ' The cell's displayed text is read here rather than its Value.
                If EVDERELMisc.ToBoolean(.Text) Then
                    decCalc = EVDERELNumbers.DecimalValue(.Row.Cells(SU.Fields.BeginningBalance.ToString).Value) - _
                        txtUnits.TextBoxValue
                    .Row.Cells(SU.Fields.BalanceAmount.ToString).Value = decCalc
                    If decCalc < 0 Then
                        grdSickBankDeposits.ValidationChange(.Row.Cells(SU.Fields.BalanceAmount.ToString), "", ValidationCodes.Warning)
                    Else
                        grdSickBankDeposits.ValidationChange(.Row.Cells(SU.Fields.BalanceAmount.ToString), "", ValidationCodes.Valid)
                    End If
                    mintDepositCount = mintDepositCount + 1
                Else
                    .Row.Cells(SU.Fields.BalanceAmount.ToString).Value = .Row.Cells(SU.Fields.BeginningBalance.ToString).Value
                    grdSickBankDeposits.ValidationChange(.Row.Cells(SU.Fields.BalanceAmount.ToString), "", ValidationCodes.Valid)
                    mintDepositCount = mintDepositCount - 1
                End If

                'recalc position
                txtNewBalance.NewData(txtCurrentBalance.TextBoxValue + (mintDepositCount * txtUnits.TextBoxValue), ValidationCodes.MissingInformation)
                NewBalanceValidate()

            End With

        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub


    ''' <summary>
    ''' A new record starts with no bank chosen, so the deposit grid and pay code stay unavailable
    ''' until a valid key is entered.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)
        panDeposits.Visible = False
        ControlEditable(txtPayCodeKey, False, False, True)
    End Sub

    ''' <summary>
    ''' Resets the form to a new record; Execute also calls this after a successful post to clear
    ''' the screen.
    ''' </summary>
    Protected Overrides Sub ProcessCancel()
        dcMainDataControl.DataNew()
    End Sub
    ''' <summary>
    ''' Posts the deposits in a fixed order: field and limit validation, then the negative-balance
    ''' prompt, then a check that at least one employee is selected, and only then the batch dialog
    ''' and the final Yes/No confirmation. Closing the batch dialog without a row, or answering No,
    ''' only clears the busy state.
    ''' </summary>
    Protected Overrides Sub Execute()

        Dim dv As DataView
        Dim frmBatch As frmHrBatches
        Dim bus As Business.HumanResources
        Dim SqlParameters1() As SqlClient.SqlParameter
        Dim SqlParameters2() As SqlClient.SqlParameter
        Dim SqlParameters3() As SqlClient.SqlParameter
        Dim UpdateResults As NortaNix.UpdateResults

        Try

            If Me.dcMainDataControl.DataValidate And NewBalanceValidate() Then

                If Not EmployeeBalanceValidate() Then
                    StatusMessage("Post cancelled.")
                    Exit Sub
                End If

                ' Built over the underlying table, so selected rows hidden by a grid column filter
                ' are still included in the post.
                dv = New DataView(grdSickBankDeposits.DataView.Table)
                dv.RowFilter = SU.Fields.Selected.ToString & "=True"

                If dv.Count = 0 Then
                    StatusMessage("No employeees selected.", True)
                    Exit Sub
                End If

                FormBusy(True, "Posting sick bank deposits...")
                frmBatch = New frmHrBatches
                frmBatch.FormPermission = FormPermission
                frmBatch.ShowDialog(Me)
                BatchDataRow = frmBatch.SelectedDataRow
                If BatchDataRow IsNot Nothing AndAlso MessageBox.Show("Do you want to post deposits?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                    BatchKey = CInt(BatchDataRow.Item(SU.Fields.BatchKey.ToString))

                    ' ReDim with an upper bound of 7 yields eight parameters. EmployeeLeaveKey is
                    ' passed as DBNull, alongside the bank, the fiscal year range, the carry-over
                    ' flag and the current user.
                    ReDim SqlParameters1(7)
                    SqlParameters1(0) = New SqlClient.SqlParameter("@" & SU.Fields.EmployeeLeaveKey.ToString, System.DBNull.Value)
                    SqlParameters1(1) = New SqlClient.SqlParameter("@" & SU.Fields.SickBankKey.ToString, txtSickBankKey.PrimaryKeyValue)
                    SqlParameters1(2) = New SqlClient.SqlParameter("@" & SU.Fields.LeaveActiveInd.ToString, True)
                    SqlParameters1(3) = New SqlClient.SqlParameter("@" & SU.Fields.BeginDate.ToString, txtFiscalYearBegin.DateValue)
                    SqlParameters1(4) = New SqlClient.SqlParameter("@" & SU.Fields.EndDate.ToString, txtFiscalYearEnd.DateValue)
                    SqlParameters1(5) = New SqlClient.SqlParameter("@" & SU.Fields.CarryOverBalanceInd.ToString, chkCarryOverBalance.Checked)
                    SqlParameters1(6) = New SqlClient.SqlParameter("@" & SU.Fields.PostedInd.ToString, False)
                    SqlParameters1(7) = New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)

                    ReDim SqlParameters2(2)
                    SqlParameters2(0) = New SqlClient.SqlParameter("@" & SU.Fields.EmployeeLeaveKey.ToString, System.DBNull.Value)
                    SqlParameters2(1) = New SqlClient.SqlParameter("@" & SU.Fields.SickBankKey.ToString, txtSickBankKey.PrimaryKeyValue)
                    SqlParameters2(2) = New SqlClient.SqlParameter("@" & SU.Fields.BeginDate.ToString, txtFiscalYearBegin.DateValue)

                    ' Eleven parameters; the deposit date serves as both begin and end date, and
                    ' the units, pay code, batch and description come from the form.
                    ReDim SqlParameters3(10)
                    SqlParameters3(0) = New SqlClient.SqlParameter("@" & SU.Fields.EmployeeTimeKey.ToString, System.DBNull.Value)
                    SqlParameters3(1) = New SqlClient.SqlParameter("@" & SU.Fields.PayCodeKey.ToString, txtPayCodeKey.PrimaryKeyValue)
                    SqlParameters3(2) = New SqlClient.SqlParameter("@" & SU.Fields.Units.ToString, txtUnits.TextBoxValue)
                    SqlParameters3(3) = New SqlClient.SqlParameter("@" & SU.Fields.BatchKey.ToString, BatchKey)
                    SqlParameters3(4) = New SqlClient.SqlParameter("@" & SU.Fields.PersonalTimeInd.ToString, False)
                    SqlParameters3(5) = New SqlClient.SqlParameter("@" & SU.Fields.BeginDate.ToString, txtDepositDate.DateValue)
                    SqlParameters3(6) = New SqlClient.SqlParameter("@" & SU.Fields.EndDate.ToString, txtDepositDate.DateValue)
                    SqlParameters3(7) = New SqlClient.SqlParameter("@" & SU.Fields.SickBankKey.ToString, txtSickBankKey.PrimaryKeyValue)
                    SqlParameters3(8) = New SqlClient.SqlParameter("@" & SU.Fields.PersonalBusinessInd.ToString, False)
                    SqlParameters3(9) = New SqlClient.SqlParameter("@" & SU.Fields.EntryDescription.ToString, txtEntryDescription.TextBoxText)
                    SqlParameters3(10) = New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)

                    bus = New Business.HumanResources
                    ' All three parameter sets and the selected-row view go to the business layer
                    ' in one call, and its UpdateResults decides the outcome.
                    UpdateResults = bus.SickBankDeposits(SqlParameters1, SqlParameters2, SqlParameters3, dv)
                    FormBusy(False)
                    ' Only an error-free post resets the form, while SaveDone reports success or
                    ' failure either way.
                    If UpdateResults.ErrorNumber = 0 Then
                        ProcessCancel()
                    End If
                    Me.SaveDone(UpdateResults, "Deposits posted successfully.", _
                        "Error posting deposits.")
                    bus = Nothing
                Else
                    FormBusy(False, "")
                End If
            End If

        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
            FormBusy(False, "")
        End Try

    End Sub
    ''' <summary>
    ''' Regular saving does nothing and always answers No; data is written only through Execute.
    ''' </summary>
    Protected Overrides Function MaintSave(ByVal bolAsk As Boolean, ByVal CancelChangesOnNo As Boolean, ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
        'do nothing save for this
        Return System.Windows.Forms.DialogResult.No
    End Function

End Class
