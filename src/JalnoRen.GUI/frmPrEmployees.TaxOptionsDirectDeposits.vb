' Drives the tax, direct-deposit and deduction parts of the employee maintenance form by switching
' which controls are editable and required as the user picks records and changes options. Picking
' a tax calls TaxDisplayOptions(TaxKey), which reloads the cross-reference grid and a field
' layout, then hands the layout to the DataView overload to set each control's state.
' TaxTestXrefChange fills the shared _SaveXrefChanges flag and _EmployeeXrefKeys dictionary from
' the pending tax edits, so it must run before any code that reads them. Direct-deposit events
' (add, edit, validate, save, delete) all route through DirectDepositType,
' DirectDepositDistributionMethod, DirectDepositBalanceEnabled and
' RegularPayPeriodOnlyCheckSequence, so one rule set governs the direct-deposit controls. Option
' Compare Text makes the string comparisons below case-insensitive.
Option Compare Text
#Region " using "
Imports JalnoRen.SasControls
Imports NortaNix.SU
Imports NortaNix
Imports JalnoRen
Imports JalnoRen.Interfaces
Imports System.Data.SqlClient

#End Region

Partial Public Class frmPrEmployees
    Inherits frmPrMaint

#Region " Taxes "
    ''' <summary>
    ''' A key of zero or less means no tax is selected, so the option groups are locked and the
    ''' bottom panel hidden; otherwise the cross references are reloaded and the field layout for
    ''' that tax decides control states. Errors are logged, not rethrown.
    ''' </summary>
    Private Sub TaxDisplayOptions(ByVal TaxKey As Integer)
        Try
            If TaxKey <= 0 Then
                GroupControlsEditable(grpAddnlTaxes, False, False, True)
                GroupControlsEditable(grpMultipleStates, False, False, True)
                GroupControlsEditable(grpW4, False, False, True)
                splTaxBottom.Panel2Collapsed = True
                ' End of no tax selected
            Else
                ' The grid's Initialized flag is cleared before EmployeeTaxesXReferences refills
                ' it, the same pattern the direct-deposit save handler uses on its grid.
                grdTaxesXref.Initialized = False
                ' A new tax row passes its TaxKey to the cross-reference load, while an existing
                ' one passes Nothing; both pass the DataIsNew flag along.
                If dcTaxes.DataIsNew Then
                    CType(BusLayer, JalnoRen.Business.Payroll).EmployeeTaxesXReferences(grdTaxesXref, dcMainDataControl.PrimaryKey, TaxKey, dcTaxes.DataIsNew)
                Else
                    CType(BusLayer, JalnoRen.Business.Payroll).EmployeeTaxesXReferences(grdTaxesXref, dcMainDataControl.PrimaryKey, Nothing, dcTaxes.DataIsNew)
                End If
                splTaxBottom.Panel2Collapsed = False
                ' The layout is looked up by the tax key with the Tax table name as the parent, so
                ' the rows returned describe the controls for this tax only.
                Dim params() As SqlClient.SqlParameter = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@TaxKey", TaxKey), _
                    New SqlClient.SqlParameter("@ParentName", Tables.Tax.ToString)}
                Dim dv As DataView = BusLayer.GetDataView(Procedures.Search.FieldLayout.ToString, params)
                TaxDisplayOptions(dv, splTaxTop)
            End If
        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Each layout row names a control through TaxDisplayControl; a control is editable when its
    ''' Sequence is above zero and required from TaxRequired. For example, a row with Sequence 0
    ''' leaves its control read-only, and one with Sequence 3 and TaxRequired true makes it editable
    ''' and required.
    ''' </summary>
    Private Sub TaxDisplayOptions(ByVal dv As DataView, ByVal ParentControl As Control)
        '--Display the tax options (allowances, additional allowances, multiple stated and W4
        Try
            Dim cControl As Control = Nothing
            ' An empty layout locks every option group, the same outcome as having no tax
            ' selected.
            If dv.Count = 0 Then
                GroupControlsEditable(grpAddnlTaxes, False, False, True)
                GroupControlsEditable(grpMultipleStates, False, False, True)
                GroupControlsEditable(grpW4, False, False, True)
            Else
                ' Sorting by Sequence makes the controls get their state in layout order.
                dv.Sort = Fields.Sequence.ToString
                For Each drv As DataRowView In dv
                    cControl = GetControl(ParentControl, drv(Fields.TaxDisplayControl.ToString).ToString)
                    ' Layout rows naming a control that GetControl cannot find under ParentControl
                    ' are skipped.
                    If cControl Is Nothing Then
                        Continue For
                    Else
                        ' A found control that does not implement ISasControls raises an exception
                        ' here, which the Catch logs, and the remaining rows are not processed.
                        With DirectCast(cControl, ISasControls)
                            .Editable = EVDEREL.EVDERELNumbers.IntegerValue(drv.Row, Fields.Sequence.ToString) > 0
                            .Required = EVDEREL.EVDERELMisc.BooleanValue(drv.Row, Fields.TaxRequired.ToString)
                        End With
                    End If
                Next
                ' The whole additional-taxes group is made editable only when the layout already
                ' made the rate type editable.
                If txtTaxRateTypeLkupKey.Editable Then
                    GroupControlsEditable(grpAddnlTaxes, True, False, False) 'so tab comes in in the right order.
                End If
                '--Exemptions and allowances work as one.
                If chkExempt.Editable Then
                    If txtAllowances.Editable Then
                        Dim blnRequire As Boolean = txtAllowances.Required
                        ' As elsewhere in this file, the third argument is true exactly when the
                        ' control is being locked.
                        ControlEditable(txtAllowances, Not chkExempt.Checked, Not chkExempt.Checked And blnRequire, chkExempt.Checked)
                    End If
                    If txtAdditionalAllowances.Editable Then
                        Dim blnRequire As Boolean = txtAdditionalAllowances.Required
                        ControlEditable(txtAdditionalAllowances, Not chkExempt.Checked, Not chkExempt.Checked And blnRequire, chkExempt.Checked)
                    End If
                End If
            End If
        Catch exError As Exception
            'An Error occurred while displaying tax options (allowance and the what not.
            LogError(exError, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Loads the tax tables for one tax, sorted by state name, as the lookup's search list. It has
    ''' no Try block, so any failure reaches the caller.
    ''' </summary>
    Private Sub TaxTableDataView(ByVal TaxKey As Integer)
        '--Grid data view for tax tables
        Dim dv As DataView = BusLayer.GetDataView(Procedures.Search_TaxTablesByTaxKey.ToString, "@TaxKey", TaxKey)
        dv.Sort = Fields.StateName.ToString
        txtTaxTableLkUpKey.SearchDataView = dv
    End Sub
    ''' <summary>
    ''' Asks whether pay period entries should get the pending tax cross-reference changes. It
    ''' returns Cancel only when the user cancels; No, Yes, no changes and a logged exception all
    ''' return Yes, and only a Yes answer sets _SaveXrefChanges.
    ''' </summary>
    Private Function TaxTestXrefChange() As DialogResult
        '--Identify if there have been any crossreference changes to taxes that are checked to be tested.
        'From existing pay periods.
        _SaveXrefChanges = False
        ' Both shared fields are reset on every call, so results never carry over from an earlier
        ' save.
        _EmployeeXrefKeys = New Generic.Dictionary(Of Integer, Boolean())
        Try
            Dim strDo As String = ""
            ' For a new tax row, one count by employee key decides the prompt, and no wage keys
            ' are recorded.
            If dcTaxes.DataIsNew Then
                Dim dr As DataRow = BusLayer.GetDataRow(Procedures.Count_EmployeeCrossReferences_TaxTests.ToString, New SqlParameter() {New SqlParameter("@EmployeeKey", dcMainDataControl.PrimaryKey)})
                If EVDEREL.EVDERELNumbers.IntegerValue(dr, 0) > 0 Then
                    strDo = "this tax"
                End If
            Else
                Dim dv As New DataView(dcTaxes.EditDataSet.Tables(Tables.EmplyeeTax.ToString))
                ' Picks rows with a wage key whose TestOnBegin disagrees with the begin date: flag
                ' on with no DateTaxBegin, or flag off with a DateTaxBegin set.
                dv.RowFilter = "(" & Fields.TestOnBegin.ToString & " = True And " & Fields.DateTaxBegin.ToString & " Is Null And Not " & Fields.EmployeeWageKey.ToString & " Is Null) Or (" & _
                    Fields.TestOnBegin.ToString & " = false And Not " & Fields.DateTaxBegin.ToString & " Is Null And Not " & Fields.EmployeeWageKey.ToString & " Is Null)  "
                For Each drv As DataRowView In dv
                    Dim dr As DataRow = BusLayer.GetDataRow(Procedures.Count_EmployeeCrossReferences_TaxTests.ToString, New SqlParameter() {New SqlParameter("@EmployeeWageKey", drv(Fields.EmployeeWageKey.ToString))})
                    If EVDEREL.EVDERELNumbers.IntegerValue(dr, 0) > 0 Then
                        strDo = "these cross reference changes for this tax"
                        ' Each recorded wage key maps to its {TestOnBegin, TestOnEnd} pair. This
                        ' filter and the later one cannot match the same row, because the later
                        ' one needs TestOnBegin true with a begin date set.
                        _EmployeeXrefKeys.Add(EVDEREL.EVDERELNumbers.IntegerValue(drv.Row, Fields.EmployeeWageKey.ToString), New Boolean() {EVDEREL.EVDERELMisc.BooleanValue(drv.Row, Fields.TestOnBegin.ToString), EVDEREL.EVDERELMisc.BooleanValue(drv.Row, Fields.TestOnEnd.ToString)})
                    End If
                Next
                ' The second pass looks at rows that already test on begin and have a begin date,
                ' to catch a change made only to TestOnEnd.
                dv.RowFilter = "(" & Fields.TestOnBegin.ToString & " = True And not " & Fields.DateTaxBegin.ToString & " Is Null And Not " & Fields.EmployeeWageKey.ToString & " Is Null) "
                ' Restricting to modified rows means every row seen has an Original version; an
                ' added row has none and reading it would throw.
                dv.RowStateFilter = DataViewRowState.ModifiedCurrent
                For Each drv As DataRowView In dv
                    ' Only rows whose TestOnEnd differs from its original value are counted
                    ' against pay periods.
                    If EVDEREL.EVDERELMisc.BooleanValue(drv.Row, Fields.TestOnEnd.ToString, DataRowVersion.Original) <> EVDEREL.EVDERELMisc.BooleanValue(drv.Row, Fields.TestOnEnd.ToString) Then
                        Dim dr As DataRow = BusLayer.GetDataRow(Procedures.Count_EmployeeCrossReferences_TaxTests.ToString, New SqlParameter() {New SqlParameter("@EmployeeWageKey", drv(Fields.EmployeeWageKey.ToString))})
                        If EVDEREL.EVDERELNumbers.IntegerValue(dr, 0) > 0 Then
                            strDo = "these cross reference changes for this tax"
                            _EmployeeXrefKeys.Add(EVDEREL.EVDERELNumbers.IntegerValue(drv.Row, Fields.EmployeeWageKey.ToString), New Boolean() {EVDEREL.EVDERELMisc.BooleanValue(drv.Row, Fields.TestOnBegin.ToString), EVDEREL.EVDERELMisc.BooleanValue(drv.Row, Fields.TestOnEnd.ToString)})
                        End If
                    End If
                Next
            End If
            ' A non-empty strDo means at least one count came back above zero, and its text picks
            ' the wording of the question.
            If strDo > "" Then
                Select Case MessageBox.Show("Do you want to update pay period entries with " & strDo & "?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Case Windows.Forms.DialogResult.Cancel
                        Return DialogResult.Cancel
                    Case Windows.Forms.DialogResult.Yes
                        _SaveXrefChanges = True
                    Case Windows.Forms.DialogResult.No
                        ' do nothing.
                End Select
            End If
        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
        Return DialogResult.Yes
    End Function
#End Region

#Region " Direct Deposits "
    ''' <summary>
    ''' Selecting a direct-deposit row first lets MaintSave deal with pending edits; a Cancel result
    ''' leaves the current record in place, otherwise the chosen key is loaded and focus moves to
    ''' the rate type. The key is read from the row before MaintSave runs.
    ''' </summary>
    Private Sub grdDirectDeposits_SearchSelected(ByVal Sender As System.Object, ByVal e As JalnoRen.SasControls.GridEventArgs) Handles grdDirectDeposits.SearchSelected
        '--Employee direct deposits grid search.
        Try
            If Me.DesignMode Then Exit Sub
            Dim intKey As Long = CLng(e.Row.Cells(grdDirectDeposits.PrimaryKeyFieldName.ToString).Value)
            If MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            Me.dcDirectDeposits.DataFind(intKey)
            txtDirDepRateTypeLkupKey.ControlFocus()
        Catch exError As System.Exception
            LogError(exError, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Sets the defaults for a new direct deposit: all checks, type and distribution method 0,
    ''' active. The balance and regular-pay-period rules run last so they see these defaults.
    ''' </summary>
    Private Sub dcDirectDeposits_AddNewAdditional(ByVal Sender As System.Object, ByVal e As JalnoRen.SasControls.DataEventArgs) Handles dcDirectDeposits.AddNewAdditional
        btnDirDepAll.NewData(True, ValidationCodes.NewData)
        DirectDepositType(0)
        DirectDepositDistributionMethod(0)
        txtDirDepRateTypeLkupKey.ControlFocus()
        chkDirDepActive.NewData(True, ValidationCodes.NewData)
        DirectDepositBalanceEnabled()
        RegularPayPeriodOnlyCheckSequence()
    End Sub
    ''' <summary>
    ''' Rebuilds the control states from the loaded row; it does nothing while the data control is
    ''' running its save events.
    ''' </summary>
    Private Sub dcDirectDeposits_EditAdditional(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.DataEventArgs) Handles dcDirectDeposits.EditAdditional
        Try
            If dcDirectDeposits.InDataSaveEvents Then Exit Sub
            ' A stored CheckSequence means the deposit applies to a selected check, so the
            ' Selective option is set; a null selects All.
            If Not e.SelectedDataRow(Fields.CheckSequence.ToString) Is DBNull.Value Then
                btnDirDepSelective.Checked = True
            Else
                btnDirDepAll.Checked = True
            End If
            DirectDepositType(EVDEREL.EVDERELNumbers.IntegerValue(e.SelectedDataRow, Fields.DirectDepositType.ToString))
            DirectDepositDistributionMethod(EVDEREL.EVDERELNumbers.IntegerValue(e.SelectedDataRow, Fields.DistributionMethod.ToString))
            DirectDepositBalanceEnabled()
            RegularPayPeriodOnlyCheckSequence()
            ' If the record is not in the grid yet, the search view is refreshed and the lookup
            ' tried once more.
            grdDirectDeposits.ActiveRow = grdDirectDeposits.SearchGrid(dcDirectDeposits.PrimaryKeyName.ToString, -1, dcDirectDeposits.PrimaryKey)
            If grdDirectDeposits.ActiveRow Is Nothing Then
                dcDirectDeposits.SearchDataViewRefresh()
                grdDirectDeposits.ActiveRow = grdDirectDeposits.SearchGrid(dcDirectDeposits.PrimaryKeyName.ToString, -1, dcDirectDeposits.PrimaryKey)
            End If
        Catch exError As System.Exception
            LogError(exError, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Handles both save and delete. It clears the main record's changed flag, reloads the grid and
    ''' reselects the current key.
    ''' </summary>
    Private Sub dcDirectDeposits_SaveDone(ByVal Sender As System.Object, ByVal e As JalnoRen.SasControls.UpdateEventArgs) Handles dcDirectDeposits.SaveDone, dcDirectDeposits.DeleteDone
        SaveDone(e)
        dcMainDataControl.DataIsChanged = False
        grdDirectDeposits.Initialized = False
        dcDirectDeposits.SearchDataViewRefresh()
        grdDirectDeposits.ActiveRow = grdDirectDeposits.SearchGrid(dcDirectDeposits.PrimaryKeyName.ToString, -1, dcDirectDeposits.PrimaryKey)
        txtDirDepRateTypeLkupKey.ControlFocus()
    End Sub
    ''' <summary>
    ''' Adds a check only after the main validation has passed: an Amount or PercentOfNet deposit
    ''' needs at least one amount row with a non-null, non-zero LimitAmount.
    ''' </summary>
    Private Sub dcDirectDeposits_ValidateDone(ByVal Sender As System.Object, ByVal e As JalnoRen.SasControls.DataEventArgs) Handles dcDirectDeposits.ValidateDone
        If dcMainDataControl.DataValid Then
            Select Case EVDEREL.EVDERELNumbers.IntegerValue(txtDirDepRateTypeLkupKey.PrimaryKeyValue)
                Case SU.LookUpValues.RateTypes.Amount, SU.LookUpValues.RateTypes.PercentOfNet
                    ' A separate view over the grid's table is filtered, so the grid's own view
                    ' keeps its filter.
                    Dim dv As New DataView(grdDirectDepositAmounts.DataView.Table)
                    dv.RowFilter = Fields.LimitAmount.ToString & "<>0 And " & Fields.LimitAmount.ToString & " Is not null"
                    If dv.Count <= 0 Then
                        dcMainDataControl.ValidationMessageError = "There are no amounts for this entry."
                        dcMainDataControl.DataValid = False
                    End If
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Only the All button's change is handled; a change of the Selective option also reaches here
    ''' through All, as the note in RegularPayPeriodOnlyCheckSequence says.
    ''' </summary>
    Private Sub btnDirDepAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDirDepAll.CheckedChanged
        DirectDepositSequenceCheck()
    End Sub
    ''' <summary>
    ''' The check sequence is editable and required only while Selective is checked, and locked
    ''' otherwise.
    ''' </summary>
    Private Sub DirectDepositSequenceCheck()
        Try
            If btnDirDepSelective.Checked Then
                ControlEditable(txtDirDepCheckSequence, True, True, False)
            Else
                ControlEditable(txtDirDepCheckSequence, False, False, True)
            End If
        Catch exError As Exception
            LogError(exError, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub chkDirDepDeclining_CheckStateChangedByUser(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles chkDirDepDeclining.CheckStateChangedByUser
        DirectDepositBalanceEnabled()
    End Sub
    ''' <summary>
    ''' Also called by the add, edit and declining-checkbox handlers, so the balance rule is applied
    ''' the same way in each case.
    ''' </summary>
    Private Sub DirectDepositBalanceEnabled()
        '--Deposit balance is valid only for declining balance.
        ControlEditable(txtDirDepositBalance, chkDirDepDeclining.Checked, chkDirDepDeclining.Checked, Not chkDirDepDeclining.Checked)
    End Sub
    Private Sub chkDirDepRegularPayPeriodOnly_CheckStateChangedByUser(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles chkDirDepRegularPayPeriodOnly.CheckStateChangedByUser
        RegularPayPeriodOnlyCheckSequence()
    End Sub
    ''' <summary>
    ''' Regular-pay-period-only deposits are pinned to check sequence 1. For example, a sequence of
    ''' 3 becomes Selective with "1", and then the sequence group is disabled; unchecking enables
    ''' the group again and reapplies the Selective rule.
    ''' </summary>
    Private Sub RegularPayPeriodOnlyCheckSequence()
        If Not chkDirDepRegularPayPeriodOnly.Checked Then
            grpCheckSequence.Enabled = True
            DirectDepositSequenceCheck()
        Else
            '--Set the check sequence to 1
            If Not txtDirDepCheckSequence.TextBoxValue = 1 Then
                '--The radio button will fire this routine.
                btnDirDepSelective.Checked = True
                txtDirDepCheckSequence.TextBoxText = "1"
            End If
            grpCheckSequence.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Amount and PercentOfNet deposits unlock the amount grid, make the sequence editable and
    ''' required, and make the declining flag editable but optional; every other type locks all
    ''' three. The balance state is left to DirectDepositBalanceEnabled.
    ''' </summary>
    Private Sub DirectDepositType(ByVal DirectDepositType As Integer)
        Try
            Select Case DirectDepositType
                Case SU.LookUpValues.RateTypes.Amount, SU.LookUpValues.RateTypes.PercentOfNet
                    grdDirectDepositAmounts.Enabled = True
                    ControlEditable(txtDirDepSequence, True, True, False)
                    ControlEditable(chkDirDepDeclining, True, False, False)
                Case Else
                    grdDirectDepositAmounts.Enabled = False
                    ControlEditable(txtDirDepSequence, False, False, True)
                    ControlEditable(chkDirDepDeclining, False, False, True)

            End Select
        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' A FixedAccount method unlocks the bank, transaction code and account number as required
    ''' fields; any other value locks the whole account group.
    ''' </summary>
    Private Sub DirectDepositDistributionMethod(ByVal DistributionMethod As Integer)
        Try
            Select Case DistributionMethod
                Case SU.LookUpValues.RateTypes.FixedAccount
                    ControlEditable(txtDirDepBankKey, True, True, False)
                    ControlEditable(txtDirDepTranCode, True, True, False)
                    ControlEditable(txtDirDepAccountNumber, True, True, False)
                Case Else
                    GroupControlsEditable(grpDirDepAccount, False, False, True)
            End Select
        Catch ex As Exception
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Reapplies the type rules each time the rate-type lookup is validated.
    ''' </summary>
    Private Sub txtDirDepRateTypeLkupKey_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtDirDepRateTypeLkupKey.TextBoxValidated
        DirectDepositType(EVDEREL.EVDERELNumbers.IntegerValue(txtDirDepRateTypeLkupKey.PrimaryKeyValue))
    End Sub
    ''' <summary>
    ''' Reapplies the account rules each time the distribution-method lookup is validated.
    ''' </summary>
    Private Sub txtDirDepDistributionMethod_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtDirDepDistributionMethod.TextBoxValidated
        DirectDepositDistributionMethod(CType(EVDEREL.EVDERELNumbers.IntegerValue(txtDirDepDistributionMethod.PrimaryKeyValue), Integer))
    End Sub
#End Region

#Region " Deductions "
    ''' <summary>
    ''' The employee and employer handlers share DeductionDisplayActive and DeductionDisplayDefault
    ''' and differ only in their controls and the final text argument ("" here, "Expense" for the
    ''' employer).
    ''' </summary>
    Private Sub chkDedEmpleeActive_CheckStateChangedByUser(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles chkDedEmpleeActive.CheckStateChangedByUser
        DeductionDisplayActive(chkDedEmpleeActive, grpEmployeeDeducts, txtDedEmpleeRateType, chkDedEmpleeDeclining, txtDedEmpleeBalance, "")
        DeductionDisplayDefault(chkDedEmpleeActive, grpEmployeeDeducts, txtDedEmpleeRateType, chkDedEmpleeDeclining, txtDedEmpleeBalance, grdDedEmpleeFreq)
    End Sub
    Private Sub chkDedEmplrActive_CheckStateChangedByUser(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles chkDedEmplrActive.CheckStateChangedByUser
        DeductionDisplayActive(chkDedEmplrActive, grpEmployerDeducts, txtDedEmplrRateType, chkDedEmplrDeclining, txtDedEmplrBalance, "Expense")
        DeductionDisplayDefault(chkDedEmplrActive, grpEmployerDeducts, txtDedEmplrRateType, chkDedEmplrDeclining, txtDedEmplrBalance, grdDedEmplrFreq)
    End Sub
    ''' <summary>
    ''' The balance is editable and required only while declining is checked, the same rule
    ''' DirectDepositBalanceEnabled uses.
    ''' </summary>
    Private Sub chkDedEmpleeDeclining_CheckStateChangedByUser(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles chkDedEmpleeDeclining.CheckStateChangedByUser
        ControlEditable(txtDedEmpleeBalance, chkDedEmpleeDeclining.Checked, chkDedEmpleeDeclining.Checked, Not chkDedEmpleeDeclining.Checked)
    End Sub
    Private Sub chkDedEmplrDeclining_CheckStateChangedByUser(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles chkDedEmplrDeclining.CheckStateChangedByUser
        ControlEditable(txtDedEmplrBalance, chkDedEmplrDeclining.Checked, chkDedEmplrDeclining.Checked, Not chkDedEmplrDeclining.Checked)
    End Sub
    ''' <summary>
    ''' Follows the same save-then-load pattern as the direct-deposit grid: a Cancel from MaintSave
    ''' stops the move to the selected deduction.
    ''' </summary>
    Private Sub grdDeductionList_SearchSelected(ByVal Sender As System.Object, ByVal e As JalnoRen.SasControls.GridEventArgs) Handles grdDeductionList.SearchSelected
        '-- Deduction list search.
        Try
            If Me.DesignMode Then Exit Sub
            Dim intKey As Long = CLng(e.Row.Cells(grdDeductionList.PrimaryKeyFieldName.ToString).Value)
            If MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            Me.dcDeductions.DataFind(intKey)
            txtDeductionKey.ControlFocus()
        Catch exError As System.Exception
            LogError(exError, Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' A new deduction clears both cached lookup keys and loads its edit data set with key -1, the
    ''' same key then passed to DeductionSetup.
    ''' </summary>
    Private Sub dcDeductions_AddNewAdditional(ByVal Sender As System.Object, ByVal e As JalnoRen.SasControls.DataEventArgs) Handles dcDeductions.AddNewAdditional
        mintDeductionTypeLkUpKey = 0
        mintRateTypeLkUpKey = 0
        dcDeductions.EditDataSet = BusLayer.GetDataSet(dcDeductions.ProcedureSelect.ToString, "@Key", -1)
        DeductionSetup(-1)
        txtDeductionKey.ControlFocus()
    End Sub
#End Region

End Class
