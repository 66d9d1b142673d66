' Maintains an employee's wage records: picking a pay code and fiscal year end on a new record
' resets that record while keeping both values, then loads the cross-reference and expense-account
' grids for that pay code. The pay code's type, held in mintPayCodeTypeLkUpKey, decides which
' contract fields are required and editable. Validation handlers chain derived figures: pay rate
' is contract balance divided by remaining payments, absence per day is total contract divided by
' days, and for non-wage types total contract is hours times rate. Each pay-rate change refigures
' expense splits, whose basis column name is kept in grdExpenseAccounts.Tag.
Option Compare Text

Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces
Imports EVDEREL
Imports NortaNix
Imports NortaNix.SU
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.GUI.PayrollUtilities
Imports JalnoRen.Business

Partial Public Class frmPrEmployees
    Inherits frmPrMaint
    ' Pay code type lookup key of wage pay codes (the type whose wage fields are required).
    Private Enum PayrollLookUpTableKeys
        ''' <summary>
        ''' Every comparison against mintPayCodeTypeLkUpKey uses this member, and a key of 0 is
        ''' handled separately in WageFieldsRequired.
        ''' </summary>
        Wage = SU.LookUpValues.PayCodeTypes.CON
    End Enum

#Region "General Ledger"
    ''' <summary>
    ''' Paired with txtPayCodeKey_TextBoxValidated, so whichever of the two fields is validated
    ''' second, with the other already valid, starts the new wage record.
    ''' </summary>
    Private Sub txtFiscalYearEnd_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtFiscalYearEnd.TextBoxValidated
        Try
            If txtPayCodeKey.IsValid() And dcWages.DataIsNew Then WagesNewRecord()
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' For an existing wage record, entering the fiscal year end field runs the same save check as
    ''' entering the pay code key field.
    ''' </summary>
    Private Sub txtFiscalYearEnd_TextBoxGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFiscalYearEnd.TextBoxGotFocus
        If dcWages.DataIsNew = False Then txtPayCodeKey_TextBoxGotFocus(sender, e)
    End Sub
    ' Set while txtPayCodeKey_TextBoxGotFocus runs.
    Private InGotFocusEvent As Boolean
    ''' <summary>
    ''' Saves pending wage edits when focus enters a key field. InGotFocusEvent stops re-entry while
    ''' MaintSave runs, and because it is set inside the Try, every early exit below still clears it
    ''' in Finally.
    ''' </summary>
    Private Sub txtPayCodeKey_TextBoxGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPayCodeKey.TextBoxGotFocus
        If InGotFocusEvent Then Exit Sub
        If dcMainDataControl.InValidationEvents Then Exit Sub
        InGotFocusEvent = True
        Try
            If Me.DesignMode Then Exit Sub
            If dcWages.InDataEditEvents Then Exit Sub
            If Not bolFormDataIsLoaded Then Exit Sub
            If Me.FormIsClosing Then Exit Sub
            If bolInToolClickEvents Then Exit Sub
            If FormCanceled Then Exit Sub

            ' Because And evaluates both sides, sender is always cast, so it must be an
            ' SuControlParent. Example: an unchanged record exits, and a new record whose key text
            ' is blank exits. Anything else is saved.
            If (dcWages.DataIsNew And CType(sender, SasControls.SuControlParent).TextBoxText = "") Or Not dcWages.DataIsChanged Then Exit Sub
            MaintSave(True)
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            InGotFocusEvent = False
        End Try
    End Sub
    Private Sub txtPayCodeKey_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtPayCodeKey.TextBoxValidated
        Try
            If txtFiscalYearEnd.IsValid() And dcWages.DataIsNew Then WagesNewRecord()
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' DataNew clears the wage record, so the pay code key, fiscal year and active control are
    ''' captured first and then restored, marked Valid, leaving the user's two choices and cursor
    ''' position in place on the fresh record.
    ''' </summary>
    Private Sub WagesNewRecord()
        Dim objSave As Object
        Dim intSave As Integer
        Dim ctlSave As Control

        Try
            If txtPayCodeKey.IsValid() And dcWages.DataIsNew Then
                objSave = txtPayCodeKey.PrimaryKeyValue
                ' A fiscal year that cannot convert to Integer throws here before DataNew, so the
                ' record is left as it was and the error is logged.
                intSave = CType(txtFiscalYearEnd.TextBoxValue, Integer)
                ctlSave = Me.ActiveChildControl
                dcWages.DataNew()
                txtPayCodeKey.NewData(DBNull.Value, objSave, ValidationCodes.Valid)
                txtFiscalYearEnd.NewData(intSave, ValidationCodes.Valid)
                ' Resets the cross-reference grid's Tag for the new record before
                ' ResetPayCodeValues reloads the grid.
                grdWagesXref.Tag = 0
                ResetPayCodeValues()
                If ctlSave IsNot Nothing Then
                    ctlSave.Focus()
                End If
            End If
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Re-reads the pay code row, refreshes the type key, and reloads the cross-references for this
    ''' employee and pay code. For the wage type, it copies the pay code's expense accounts into the
    ''' grid and refigures their splits with the current pay rate and the grid's basis column.
    ''' </summary>
    Private Sub ResetPayCodeValues()
        Dim datPayCode As DataRow

        Try
            datPayCode = PayCodeDataRow()
            mintPayCodeTypeLkUpKey = IntegerValue(datPayCode(Fields.PayCodeTypeLkUpKey.ToString))
            With CType(BusLayer, Business.Payroll)
                .EmployeeWagesXReferences(grdWagesXref, dcMainDataControl.PrimaryKey, IntegerValue(txtPayCodeKey.PrimaryKeyValue))
                If mintPayCodeTypeLkUpKey = PayrollLookUpTableKeys.Wage Then
                    .CopyWageExpenseAccounts(grdExpenseAccounts, IntegerValue(txtPayCodeKey.PrimaryKeyValue))
                    .RefigureExpenseAccountSplits(grdExpenseAccounts.DataView.Table, txtPayRate.TextBoxValue, grdExpenseAccounts.Tag.ToString)
                End If
            End With
            ' Fills the check description from the pay code only when the user left it blank and
            ' the pay code has a full description.
            If txtCheckDescription.TextBoxText = "" And datPayCode(Fields.FullDescription.ToString) IsNot DBNull.Value Then
                txtCheckDescription.NewData(datPayCode(Fields.FullDescription.ToString), SasControls.ValidationCodes.Change)
            End If
            splWagesBottom.Panel2Collapsed = False

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Prefers the row the key control already found. A missing row, or one from the search
    ''' procedure's table, is replaced by the lookup procedure's row for the typed ID. On an
    ''' exception, it returns whatever row was assigned before the failure.
    ''' </summary>
    Private Function PayCodeDataRow() As DataRow
        PayCodeDataRow = txtPayCodeKey.SearchDataRow
        Try
            If PayCodeDataRow Is Nothing OrElse PayCodeDataRow.Table.TableName = Procedures.Search.PayCodes.ToString Then
                PayCodeDataRow = BusLayer.GetDataRow(Procedures.LookUp.PayCodes.ToString, "@ID", txtPayCodeKey.TextBoxText)
            End If
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Function
    ''' <summary>
    ''' Each change of pay code text re-derives the type key from the search row and sets the
    ''' contract fields as required or not. The default check description is the Substring(…, 0, 15)
    ''' slice of the full description.
    ''' </summary>
    Private Sub txtPayCodeKey_TextBoxTextChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles txtPayCodeKey.TextBoxTextChanged
        Try
            mintPayCodeTypeLkUpKey = IntegerValue(txtPayCodeKey.SearchDataRowField(Fields.PayCodeTypeLkUpKey))
            Select Case mintPayCodeTypeLkUpKey
                Case PayrollLookUpTableKeys.Wage
                    WageFieldsRequired(True, SasControls.ValidationCodes.Sas)

                Case Else
                    WageFieldsRequired(False, SasControls.ValidationCodes.Sas)

            End Select
            txtCheckDescription.DefaultText = Substring(EVDERELStrings.ToString(txtPayCodeKey.SearchDataRowField(Fields.FullDescription)), 0, 15)
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Splits are refigured first, so they follow the new rate whatever the type. For the wage
    ''' type, a zero rate is rejected only while the contract balance is nonzero. For other types,
    ''' total contract becomes hours times rate rounded to 2 places, for example 37.5 × 20.333 =
    ''' 762.4875, giving 762.49.
    ''' </summary>
    Private Sub txtPayRate_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtPayRate.TextBoxValidated
        With CType(BusLayer, Business.Payroll)
            .RefigureExpenseAccountSplits(grdExpenseAccounts.DataView.Table, txtPayRate.TextBoxValue, grdExpenseAccounts.Tag.ToString)
        End With
        If txtPayRate.TextBoxValue = 0 AndAlso mintPayCodeTypeLkUpKey = PayrollLookUpTableKeys.Wage Then
            If txtContractBalance.TextBoxValue <> 0 Then
                txtPayRate.ValidationChange("Pay Rate cannot be zero when Contract Balance is not zero.", "", ValidationCodes.Invalid, True)
            End If
        ElseIf mintPayCodeTypeLkUpKey <> PayrollLookUpTableKeys.Wage Then
            txtTotalContract.NewData(Math.Round(txtTotalHours.TextBoxValue * txtPayRate.TextBoxValue, 2, MidpointRounding.AwayFromZero), ValidationCodes.Sas)
        End If
    End Sub
    ''' <summary>
    ''' Recomputes total contract whenever hours change, so it tracks whichever of hours or rate was
    ''' edited last.
    ''' </summary>
    Private Sub txtTotalHours_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtTotalHours.TextBoxValidated
        If mintPayCodeTypeLkUpKey <> PayrollLookUpTableKeys.Wage Then
            txtTotalContract.NewData(Math.Round(txtTotalHours.TextBoxValue * txtPayRate.TextBoxValue, 2, MidpointRounding.AwayFromZero), ValidationCodes.Sas)
        End If
    End Sub
    ''' <summary>
    ''' For the wage type, a new total contract resets the balance to the full amount. Pay rate and
    ''' absence per day are then derived again from it.
    ''' </summary>
    Private Sub txtTotalContract_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtTotalContract.TextBoxValidated
        If mintPayCodeTypeLkUpKey = PayrollLookUpTableKeys.Wage Then
            txtContractBalance.NewData(txtTotalContract.TextBoxValue, ValidationCodes.Sas)
            WagesPayRate()
            WagesAbsence()
        End If
    End Sub
    ''' <summary>
    ''' For the wage type, a new total payments count resets remaining payments to match, and the
    ''' pay rate is then recomputed from balance and remaining.
    ''' </summary>
    Private Sub txtTotalPayments_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtTotalPayments.TextBoxValidated
        If mintPayCodeTypeLkUpKey = PayrollLookUpTableKeys.Wage Then
            txtRemainingPayments.NewData(txtTotalPayments.TextBoxValue, ValidationCodes.Sas)
            WagesPayRate()
        End If
    End Sub
    ''' <summary>
    ''' Either day count changing recomputes absence per day.
    ''' </summary>
    Private Sub WageDaysTextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtRegularDays.TextBoxValidated, txtAdditionalDays.TextBoxValidated
        WagesAbsence()
    End Sub
    ''' <summary>
    ''' Handles both fields under one rule: both zero or both nonzero is valid, and a lone zero
    ''' marks that field invalid. Example: balance 5000 with remaining 0 flags remaining. If either
    ''' field is blank, the check is skipped, but the pay rate is still recomputed.
    ''' </summary>
    Private Sub txtRemainingPayments_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtRemainingPayments.TextBoxValidated, txtContractBalance.TextBoxValidated
        If mintPayCodeTypeLkUpKey = PayrollLookUpTableKeys.Wage Then
            If txtRemainingPayments.TextBoxText = "" Or txtContractBalance.TextBoxText = "" Then
            ElseIf (txtRemainingPayments.TextBoxValue = 0 And txtContractBalance.TextBoxValue = 0) _
                    Or (txtRemainingPayments.TextBoxValue <> 0 And txtContractBalance.TextBoxValue <> 0) Then
                If Not txtRemainingPayments.IsValid Then
                    txtRemainingPayments.ValidationChange("", "", ValidationCodes.Valid, True)
                End If
                If Not txtContractBalance.IsValid Then
                    txtContractBalance.ValidationChange("", "", ValidationCodes.Valid, True)
                End If
            ElseIf txtRemainingPayments.TextBoxValue = 0 Then
                txtRemainingPayments.ValidationChange("Remaining Payments cannot be zero when Contract Balance is not zero.", "", ValidationCodes.Invalid, True)
            ElseIf txtContractBalance.TextBoxValue = 0 Then
                txtContractBalance.ValidationChange("Contract Balance cannot be zero when Remaining Payments is not zero.", "", ValidationCodes.Invalid, True)
            End If
            WagesPayRate()
        End If
    End Sub
    ''' <summary>
    ''' Pay rate is the balance divided by remaining payments, rounded to 2 places away from zero.
    ''' Examples: 45000 / 12 = 3750.00 and 10000 / 3 = 3333.33. With zero remaining payments the
    ''' rate is set to 0 instead of dividing. Splits are then refigured with the new rate.
    ''' </summary>
    Private Sub WagesPayRate()
        Dim decPayRate As Decimal
        Try
            decPayRate = 0D
            If txtRemainingPayments.TextBoxValue <> 0 Then decPayRate = Math.Round(txtContractBalance.TextBoxValue / txtRemainingPayments.TextBoxValue, 2, MidpointRounding.AwayFromZero)
            txtPayRate.NewData(decPayRate, ValidationCodes.Sas)
            CType(BusLayer, Business.Payroll).RefigureExpenseAccountSplits(grdExpenseAccounts.DataView.Table, txtPayRate.TextBoxValue, grdExpenseAccounts.Tag.ToString)
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Absence per day is total contract divided by regular plus additional days, for example 45000
    ''' / (180 + 5) = 243.24. It is written only when it differs from the shown value. A zero day
    ''' total leaves the existing value untouched.
    ''' </summary>
    Private Sub WagesAbsence()
        Dim decPerDay As Decimal
        Try
            decPerDay = 0D
            If txtRegularDays.TextBoxValue + txtAdditionalDays.TextBoxValue <> 0 Then
                decPerDay = Math.Round(txtTotalContract.TextBoxValue / (txtRegularDays.TextBoxValue + txtAdditionalDays.TextBoxValue), 2, MidpointRounding.AwayFromZero)
                If decPerDay <> txtAbsencePerDay.TextBoxValue Then
                    txtAbsencePerDay.NewData(decPerDay, ValidationCodes.Sas)
                End If
            End If
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Switches the expense grid to amount-based splits: the percent column is locked, the total
    ''' column is opened, and Tag is set to ExpenseTotal, so later RefigureExpenseAccountSplits
    ''' calls use that basis.
    ''' </summary>
    Private Sub WageExpensePercentSplits()
        Dim grdGrid As SasControls.SuGrid
        Try
            grdGrid = grdExpenseAccounts
            grdGrid.DisplayLayout.Bands(0).Columns(Fields.ExpensedPercent.ToString).Header.Enabled = False
            grdGrid.ColumnCellActivation(Fields.ExpensedPercent.ToString, Activation.NoEdit, 0)
            grdGrid.DisplayLayout.Bands(0).Columns(Fields.ExpenseTotal.ToString).Header.Enabled = True
            grdGrid.ColumnCellActivation(Fields.ExpenseTotal.ToString, Activation.AllowEdit, 0)
            grdGrid.Tag = Fields.ExpenseTotal.ToString
            grdGrid = Nothing
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Sets total contract and total payments as required per Required. For the wage type, it opens
    ''' the day, hour, balance and remaining fields (balance and remaining also take Required) and
    ''' locks the same-as-primary option. Type 0 only disables the copy button. Other types lock
    ''' those fields and enable the button. Any exception ends the method without logging.
    ''' </summary>
    Private Sub WageFieldsRequired(ByVal Required As Boolean, Optional ByVal ValidCode As SasControls.ValidationCodes = SasControls.ValidationCodes.Sas)
        Try
            WageFieldsRequired(txtTotalContract, Required, ValidCode)
            WageFieldsRequired(txtTotalPayments, Required, ValidCode)
            Select Case mintPayCodeTypeLkUpKey
                Case PayrollLookUpTableKeys.Wage
                    chkPayRateSameAsPrimaryPayCode.Checked = False
                    chkPayRateSameAsPrimaryPayCode.Editable = False
                    ControlEditable(txtRegularDays, True, False, False)
                    ControlEditable(txtAdditionalDays, True, False, False)
                    ControlEditable(txtAbsencePerDay, True, False, False)
                    ControlEditable(txtHoursPerDay, True, False, False)
                    ControlEditable(txtContractBalance, True, Required, False)
                    ControlEditable(txtRemainingPayments, True, Required, False)
                    tsbIllinoisEISCopyToPPE.Enabled = False

                Case 0
                    tsbIllinoisEISCopyToPPE.Enabled = False

                Case Else
                    ControlEditable(txtRegularDays, False, False, True)
                    ControlEditable(txtAdditionalDays, False, False, True)
                    ControlEditable(txtAbsencePerDay, False, False, True)
                    ControlEditable(txtHoursPerDay, False, False, True)
                    ControlEditable(txtContractBalance, False, False, True)
                    ControlEditable(txtRemainingPayments, False, False, True)
                    tsbIllinoisEISCopyToPPE.Enabled = True
                    WagePrimaryPayCode()

            End Select
            ' Runs after the per-type settings so the same-as-primary state has the final say over
            ' the pay rate field.
            WagesPayRateSameAsPrimaryPayCode(ValidCode)

        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Applies the required flag and validation code to a single control.
    ''' </summary>
    Private Sub WageFieldsRequired(ByVal ctl As SasControls.SuControlParent, ByVal Required As Boolean, ByVal ValidCode As SasControls.ValidationCodes)
        ctl.Required = Required
        ctl.ValidCode = ValidCode
    End Sub
    ''' <summary>
    ''' Defaults pay group and checking account from the employee row. When the employment control's
    ''' dataset holds the same employee key, its table is read instead, so its values take
    ''' precedence. An employee table with no rows throws at Rows(0), and the error is logged.
    ''' </summary>
    Private Sub WageFieldDefaults()
        Dim tblEmployees As DataTable

        Try
            tblEmployees = dcMainDataControl.EditDataSet.Tables(Tables.Employees.ToString)
            'If input employee and employee editdataset, use input employee dataset
            If IntegerValue(dcEmployment.EditDataSet, Tables.Employees.ToString, Fields.EmployeeKey.ToString) = IntegerValue(tblEmployees, Fields.EmployeeKey.ToString) Then
                tblEmployees = dcEmployment.EditDataSet.Tables(Tables.Employees.ToString)
            End If

            txtWagePayGroupKey.SetDefaultValue(tblEmployees.Rows(0)(Fields.PayGroupKey.ToString))
            txtWageCheckingAccountKey.SetDefaultValue(tblEmployees.Rows(0)(Fields.CheckingAccountKey.ToString))

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub WagesExpensed()
        ' The checkbox alone drives both expensed fields. Total expensed also takes the checkbox
        ' as its required flag, while remaining expense is never required.
        ControlEditable(txtTotalExpensed, chkWagesExpensed.Checked, chkWagesExpensed.Checked, Not chkWagesExpensed.Checked)
        ControlEditable(txtRemainingExpense, chkWagesExpensed.Checked, False, Not chkWagesExpensed.Checked)
    End Sub
    ''' <summary>
    ''' A primary pay code cannot take its rate from the primary, so the option is unchecked and
    ''' locked. A non-primary, non-wage code unlocks it. A non-primary wage code is left as it is.
    ''' </summary>
    Private Sub WagePrimaryPayCode()
        If chkPrimaryPayCode.Checked Then
            chkPayRateSameAsPrimaryPayCode.Checked = False
            chkPayRateSameAsPrimaryPayCode.Editable = False

        ElseIf mintPayCodeTypeLkUpKey <> PayrollLookUpTableKeys.Wage Then
            chkPayRateSameAsPrimaryPayCode.Editable = True
        End If
    End Sub
    ''' <summary>
    ''' When the rate follows the primary pay code, the rate field is locked and the grid is moved
    ''' to amount-based splits unless it already is. The splits are then refigured. Otherwise the
    ''' rate field is reopened.
    ''' </summary>
    Private Sub WagesPayRateSameAsPrimaryPayCode(Optional ByVal ValidCode As SasControls.ValidationCodes = SasControls.ValidationCodes.Sas)
        Dim datPayCode As DataRow
        If chkPayRateSameAsPrimaryPayCode.Checked Then
            ControlEditable(txtPayRate, False, False, True)
            If grdExpenseAccounts.Tag.ToString <> Fields.ExpenseTotal.ToString Then 'Percent Based
                WageExpensePercentSplits()
            End If
            CType(BusLayer, Payroll).RefigureExpenseAccountSplits(grdExpenseAccounts.DataView.Table, txtPayRate.TextBoxValue, grdExpenseAccounts.Tag.ToString)
        Else
            txtPayRate.Editable = True
            datPayCode = PayCodeDataRow()
        End If
    End Sub
    ''' <summary>
    ''' For an existing wage, it lists active entry counts per table, for example 3 active entries
    ''' in "X" and 1 active entries in "Y", and asks OK or Cancel. Only Cancel returns Cancel. A new
    ''' record, no counts, OK or an error all return Yes.
    ''' </summary>
    Private Function WagesTestChange() As DialogResult
        Dim strChange As Text.StringBuilder
        Dim dvwCounts As DataView

        Try
            strChange = New Text.StringBuilder
            If Not dcWages.DataIsNew Then
                dvwCounts = BusLayer.GetDataView(Procedures.Count.EmployeeWageEntries.ToString, New SqlClient.SqlParameter("@EmployeeWageKey", dcWages.PrimaryKey))
                For Each drwView As DataRowView In dvwCounts
                    If strChange.Length > 0 Then
                        strChange.Append(vbCrLf & " and ")
                    End If
                    strChange.Append(drwView("Count").ToString & " active entries in """ & drwView(Fields.TableName.ToString).ToString & """")
                Next
            End If
            If strChange.Length > 0 Then
                If MessageBox.Show("This pay code has " & strChange.ToString & " that should be reviewed for accuracy.", SystemSettings.ApplicationTitle, MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Cancel Then
                    Return DialogResult.Cancel
                End If
            End If
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
        Return DialogResult.Yes
    End Function
    Private Sub WagesTestPercentTotals()
        Dim dvwWages As DataView

        Try
            ' Any returned row means some year's percentages are off. Sorting by CalendarYear
            ' descending makes the message name the latest such year.
            dvwWages = BusLayer.GetDataView(Procedures.Count.EmployeeWagesPercent.ToString, "@EmployeeKey", dcMainDataControl.PrimaryKey)
            If dvwWages IsNot Nothing Then
                If dvwWages.Count > 0 Then
                    dvwWages.Sort = Fields.CalendarYear.ToString & " Desc"
                    MessageBox.Show(txtEntityID.TextBoxText & " Wages Percent of Deductions does not add up to 100 for Fiscal Year End " & dvwWages.Item(0)(Fields.CalendarYear.ToString).ToString & ".", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' In the cross-reference grid, the Selected cell can be edited only on rows whose WeCode is an
    ''' add or deduct fringe-benefit reason. Every other column is left editable as the grid allows.
    ''' </summary>
    Private Sub grdWagesXref_BeforeEnterEditMode(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles grdWagesXref.BeforeEnterEditMode
        If grdWagesXref.ActiveCell.Column.Key = SU.Fields.Selected.ToString Then
            Select Case IntegerValue(grdWagesXref.ActiveRow.Cells(Fields.WeCode.ToString).Value)
                Case WageExceptionReasonTypes.AddFringeBenefit, WageExceptionReasonTypes.DeductFringeBenefit
                Case Else
                    e.Cancel = True
            End Select
        End If
    End Sub
#End Region


End Class
