' Runs the deductions part of the employee maintenance form. Events from the dcDeductions data
' control and the deduction key entry load the chosen deduction's type and rate-type keys into
' mintDeductionTypeLkUpKey and mintRateTypeLkUpKey. DeductionSetup then calls
' DeductionDisplayOptions, DeductionDisplayActive and the two DeductionRatesActivate overloads,
' which use those keys to decide which employee, employer and HSA controls and which
' frequency-grid columns can be edited, so both fields must be set before DeductionSetup runs.
' After a save or delete, the deduction list is refreshed and reselected and the change flags are
' cleared. Option Compare Text makes string comparisons such as "Percent of Net" case-insensitive.
Option Compare Text

Imports SF = JalnoRen.Framework
Imports System.Reflection
Imports NortaNix
Imports EVDEREL
Imports JalnoRen.SasControls
Imports JalnoRen.Business
Imports JalnoRen.Interfaces
Imports JalnoRen.Framework
Imports Infragistics.Win.UltraWinGrid

Partial Public Class frmPrEmployees
    Inherits JalnoRen.GUI.frmPrMaint


#Region "Event Methods... dcDeductions"
    Private Sub dcDeductions_EditAdditional(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.DataEventArgs) Handles dcDeductions.EditAdditional
        Dim dr As DataRow
        Try
            ' Outside save events this is a full reload: the deduction row is read again and the
            ' display is rebuilt. During a save that reloads data, only the cross references and
            ' the rate columns are refreshed.
            If dcDeductions.InDataSaveEvents = False Then
                dr = BusLayer.GetDataRow(SU.Procedures.Select.Deduction_Update.ToString, "@Key", txtDeductionKey.PrimaryKeyValue)
                ' Both lookup keys are set before DeductionSetup, because every editability
                ' decision made below it reads these fields.
                mintDeductionTypeLkUpKey = EVDERELNumbers.IntegerValue(dr, SU.Fields.DeductionType_LkUp_Key.ToString)
                mintRateTypeLkUpKey = EVDERELNumbers.IntegerValue(dr, SU.Fields.RateType_LkUp_Key.ToString)
                DeductionSetup((EVDERELNumbers.IntegerValue(txtDeductionKey.PrimaryKeyValue)))
                grdDeductionList.ActiveRow = grdDeductionList.SearchGrid(dcDeductions.PrimaryKeyName.ToString, -1, dcDeductions.PrimaryKey)
                ' A deduction that was just added may not be in the current view yet, so the
                ' search view is refreshed and the search is retried once.
                If grdDeductionList.ActiveRow Is Nothing Then
                    dcDeductions.SearchDataViewRefresh()
                    grdDeductionList.ActiveRow = grdDeductionList.SearchGrid(dcDeductions.PrimaryKeyName.ToString, -1, dcDeductions.PrimaryKey)
                End If
                If Not EVDERELMisc.ToBoolean(txtDeductionKey.SearchDataRowField(SU.Fields.Active.ToString, False)) Then
                    ' A warning rather than an error, so the inactive deduction can still be
                    ' viewed and edited.
                    txtDeductionKey.ValidationChange("", "Inactive deduction", ValidationCodes.Warning)
                End If
            ElseIf e.Reloading Then
                ' Cross references are enabled when the deduction is automatic or its rate type
                ' text equals "Percent of Net".
                Dim bolEnableXrefs As Boolean = (EVDERELMisc.BooleanValue(txtDeductionKey.SearchDataRow, SU.Fields.Automatic.ToString) _
                    Or EVDERELStrings.StringValue(txtDeductionKey.SearchDataRow, SU.Fields.RateType.ToString) = "Percent of Net")
                CType(BusLayer, Payroll).EmployeeDeductionsXReferences(grdDeductXref, dcMainDataControl.PrimaryKey, bolEnableXrefs, _
                                                       CType(EVDERELNumbers.IntegerValue(txtDeductionKey.PrimaryKeyValue), Long), dcDeductions.DataIsNew)
                DeductionRatesActivate(grdDedEmpleeFreq, txtDedEmpleeRateType)
                DeductionRatesActivate(grdDedEmplrFreq, txtDedEmplrRateType)
            End If
            ' Loading a record from code must not count as an edit. Clearing both flags keeps
            ' txtDeductionKey_TextBoxGotFocus from asking to save a record the user never changed.
            dcDeductions.DataIsChanged = False
            dcMainDataControl.DataIsChanged = False

        Catch ex As System.Exception
            LogError(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub dcDeductions_SaveAdditional(ByVal Sender As Object, ByVal e As SasControls.DataEventArgs) Handles dcDeductions.SaveAdditional
        ' Only row 0 is checked, so the table is expected to hold the single edited deduction. A
        ' null Addenda is stored as False before the save.
        If e.EditDataSet.Tables(SU.Tables.Paytrans_Deductions.ToString).Rows(0)(SU.Fields.Addenda.ToString) Is DBNull.Value Then
            e.EditDataSet.Tables(SU.Tables.Paytrans_Deductions.ToString).Rows(0)(SU.Fields.Addenda.ToString) = False
        End If
    End Sub
    ''' <summary>
    ''' Handles both save and delete completion, so the list refresh below also runs after a delete.
    ''' </summary>
    Private Sub dcDeductions_SaveDone(ByVal Sender As Object, ByVal e As SasControls.UpdateEventArgs) Handles dcDeductions.SaveDone, dcDeductions.DeleteDone
        Dim udResults As NortaNix.UpdateResults
        ' Pay period entries are updated only when the save succeeded and cross-reference changes
        ' are pending. The shared SaveDone(e) is not called in that branch.
        If e.ErrorNumber = 0 AndAlso _SaveXrefChanges Then
            udResults = CType(BusLayer, Payroll).PPEntriesUpdateDedXrefs(CInt(txtDeductionKey.PrimaryKeyValue), CInt(dcMainDataControl.PrimaryKey), _EmployeeXrefKeys)
            If udResults.ErrorNumber = 0 Then
                StatusMessage("Pay period entries have been updated.", False, "")
            Else
                StatusMessage("Error updating pay period entries.", True, udResults.ResultMessage)
            End If
        Else
            ' When saving an existing record fails, InDataSaveEvents is cleared first so the
            ' reload by DataFind takes the full path in dcDeductions_EditAdditional and shows the
            ' stored values again.
            If Not e.ErrorNumber = 0 AndAlso Not dcDeductions.DataIsNew Then
                dcDeductions.InDataSaveEvents = False
                dcDeductions.DataFind(dcDeductions.PrimaryKey)
            End If
            SaveDone(e)
        End If
        ' These resets run on every outcome, so pending cross-reference changes are never applied
        ' twice.
        _SaveXrefChanges = False
        dcMainDataControl.DataIsChanged = False
        ' The list is marked uninitialized and its view refreshed before the saved row is searched
        ' for, so new or renamed rows can be found.
        grdDeductionList.Initialized = False
        dcDeductions.SearchDataViewRefresh()

        grdDeductionList.ActiveRow = grdDeductionList.SearchGrid(dcDeductions.PrimaryKeyName.ToString, -1, dcDeductions.PrimaryKey)
        grdDeductXref.Initialized = False
        ' Focus goes back to the key entry only while suEntryIDSearch is not processing.
        If Not suEntryIDSearch.Processing Then
            txtDeductionKey.ControlFocus()
        End If
    End Sub
    Private Sub dcDeductions_ValidateDone(ByVal Sender As Object, ByVal e As SasControls.DataEventArgs) Handles dcDeductions.ValidateDone
        ' A new deduction needs at least one share, employee or employer, marked active. The error
        ' is raised on the main data control so that its save is blocked.
        If dcDeductions.DataIsNew AndAlso Not (chkDedEmpleeActive.Checked = True Or chkDedEmplrActive.Checked = True) Then
            dcMainDataControl.ValidationMessageError = "Must have an active entry for employee share or employer share"
            dcMainDataControl.DataValid = False
        End If
    End Sub
#End Region
#Region "Event Methods... txtDeductionKey"
    Private Sub txtDeductionKey_TextBoxGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDeductionKey.TextBoxGotFocus
        ' Static guard against re-entry, because MaintSave can move focus and raise this event
        ' again. The check stands before Try, so a nested call does not reach Finally and clear
        ' the flag while the outer call runs; Finally clears it on every other path.
        Static InAction As Boolean
        If InAction Then Return
        Try
            InAction = True
            If Not Me.DesignMode Then
                ' These guards apply only outside the designer. They skip the save prompt while
                ' data is being edited in code, before the form has loaded, while it closes,
                ' during toolbar clicks, or after a cancel.
                If dcDeductions.InDataEditEvents Then Exit Sub
                If Not bolFormDataIsLoaded Then Exit Sub
                If Me.FormIsClosing Then Exit Sub
                If bolInToolClickEvents Then Exit Sub
                If FormCanceled Then Exit Sub
            End If
            ' And binds tighter than Or, so this exits when the record is new with an empty key,
            ' or when nothing changed. For example, an existing record with DataIsChanged = False
            ' exits, while an existing record that has changed goes on to MaintSave.
            If dcDeductions.DataIsNew And txtDeductionKey.TextBoxText = "" Or _
                     dcDeductions.DataIsChanged = False Then Exit Sub
            ' Pending deduction edits are offered for saving, with Yes/No buttons, before the user
            ' picks another deduction.
            MaintSave(True, False, MessageBoxButtons.YesNo, False)
        Catch exError As Exception
            LogError(exError, MethodInfo.GetCurrentMethod.Name, "")
        Finally
            InAction = False
        End Try
    End Sub

    Private Sub txtDeductionKey_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtDeductionKey.TextBoxValidated
        Dim intKey As Integer
        Dim ctlFocus As Control
        Dim dr As DataRow
        Try

            ' Only a valid key on a new record starts a new deduction entry. For existing records
            ' the load happens through EditAdditional.
            If txtDeductionKey.IsValid And dcDeductions.DataIsNew Then
                intKey = EVDERELNumbers.IntegerValue(txtDeductionKey.PrimaryKeyValue)
                ' The focused control is captured before DataNew, which resets the data and can
                ' move focus. It is restored at the end of this branch.
                ctlFocus = ActiveChildControl()
                dcDeductions.DataNew()
                ' DataNew clears the entry, so the validated key is written back by code.
                txtDeductionKey.NewData("", intKey, ValidationCodes.byCode)
                dr = BusLayer.GetDataRow(SU.Procedures.Select.Deduction_Update.ToString, "@Key", intKey)
                mintDeductionTypeLkUpKey = EVDERELNumbers.IntegerValue(dr, SU.Fields.DeductionType_LkUp_Key.ToString)
                mintRateTypeLkUpKey = EVDERELNumbers.IntegerValue(dr, SU.Fields.RateType_LkUp_Key.ToString)
                ' The cross-reference grid is bound to the new edit dataset's table before it is
                ' filled, so added cross references land in the data being saved.
                grdDeductXref.DataView = New DataView(dcDeductions.EditDataSet.Tables(SU.Tables.Employee_Deduction_Xref.ToString))
                CType(BusLayer, Payroll).EmployeeDeductionsXReferences(grdDeductXref, dcMainDataControl.PrimaryKey, _
                                                       EVDERELMisc.BooleanValue(txtDeductionKey.SearchDataRow, SU.Fields.Automatic.ToString) _
                    Or EVDERELStrings.StringValue(txtDeductionKey.SearchDataRow, SU.Fields.RateType.ToString) = "Percent of Net", CType(intKey, Long), True)
                CType(Me.splDeductionBottom, System.Windows.Forms.SplitContainer).Panel2Collapsed = False
                DeductionSetup(intKey)
                If Not ctlFocus Is Nothing Then
                    ctlFocus.Focus()
                End If
            ElseIf txtDeductionKey.PrimaryKeyValue Is DBNull.Value Then
                ' A cleared key passes -1, which DeductionDisplayOptions treats like any key of
                ' zero or below: all groups are locked and the lower panel is collapsed.
                DeductionSetup(-1)
            End If
        Catch ex As System.Exception
            LogError(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub


#End Region
#Region "Event Methods... txtDedEmpleRateType and txtDedEmplrRateType"
    Private Sub txtDedEmpleeRateType_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtDedEmpleeRateType.TextBoxValidated
        DeductionRatesActivate(grdDedEmpleeFreq, txtDedEmpleeRateType)
    End Sub

    Private Sub txtDedEmplrRateType_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtDedEmplrRateType.TextBoxValidated
        DeductionRatesActivate(grdDedEmplrFreq, txtDedEmplrRateType)
    End Sub
    ''' <summary>
    ''' Binds an empty frequency grid to its table in the edit dataset, then sets which of Amount or
    ''' Percent can be edited from the rate type. The table name is DataTableName, with
    ''' AdditionalSelectInfo appended unless that value is NotApplicable.
    ''' </summary>
    Private Sub DeductionRatesActivate(ByVal FreqGrid As SasControls.SuGrid, ByVal RateTextBox As SasControls.SuControlParent)
        Try
            ' Rebinding is skipped during save events so the grid is not moved off the data being
            ' saved.
            If Not dcDeductions.InDataSaveEvents Then
                If (FreqGrid.DataView Is Nothing OrElse FreqGrid.DataView.Table Is Nothing OrElse FreqGrid.DataView.Table.Rows.Count = 0) Then
                    If FreqGrid.AdditionalSelectInfo = SU.AdditionalSelectInfo.NotApplicable Then
                        FreqGrid.DataView(True) = New DataView(dcDeductions.EditDataSet.Tables(FreqGrid.DataTableName.ToString))
                    Else
                        FreqGrid.DataView(True) = New DataView(dcDeductions.EditDataSet.Tables(FreqGrid.DataTableName.ToString & FreqGrid.AdditionalSelectInfo.ToString))
                    End If
                End If
            End If
            ' For any of the three dollar rate types, Amount is locked and Percent is editable. A
            ' key of 0 locks both. Any other rate type makes Amount editable and locks Percent. A
            ' locked column is also cleared by the overload below.
            Select Case EVDERELNumbers.IntegerValue(RateTextBox.PrimaryKeyValue)
                Case SU.LookUpValues.RateTypes.DollarsAfterTaxes, SU.LookUpValues.RateTypes.DollarsBeforeTaxes, SU.LookUpValues.RateTypes.FixedDollars
                    DeductionRatesActivate(FreqGrid, SU.Fields.Amount, Activation.NoEdit)
                    DeductionRatesActivate(FreqGrid, SU.Fields.Percent, Activation.AllowEdit)
                Case 0
                    DeductionRatesActivate(FreqGrid, SU.Fields.Amount, Activation.NoEdit)
                    DeductionRatesActivate(FreqGrid, SU.Fields.Percent, Activation.NoEdit)
                Case Else
                    DeductionRatesActivate(FreqGrid, SU.Fields.Amount, Activation.AllowEdit)
                    DeductionRatesActivate(FreqGrid, SU.Fields.Percent, Activation.NoEdit)
            End Select
            FreqGrid.Visible = True
        Catch ex As System.Exception
            LogError(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub
    ''' <summary>
    ''' Sets a column's cell activation. When the column is locked, any value left in it is blanked
    ''' in every row, so a locked column never keeps an old amount or percent.
    ''' </summary>
    Private Sub DeductionRatesActivate(ByVal FreqGrid As SasControls.SuGrid, _
                    ByVal ColumnKey As SU.Fields, _
                    ByVal Activation As Infragistics.Win.UltraWinGrid.Activation)
        Dim sgrCurrent As Infragistics.Win.UltraWinGrid.UltraGridRow
        Try
            FreqGrid.ColumnCellActivation(ColumnKey.ToString, Activation, 0)
            If Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit Then
                For Each sgrCurrent In FreqGrid.Rows
                    If Not (sgrCurrent.Cells(ColumnKey.ToString).Value Is DBNull.Value) Then
                        sgrCurrent.Cells(ColumnKey.ToString).SetValue(DBNull.Value, False)
                    End If
                Next
            End If
        Catch ex As Exception
            LogError(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub
    ''' <summary>
    ''' Stores the deduction key on both frequency grids. For a positive key, loads the deduction's
    ''' rate list sorted by Start_Date and gives that one view to the Percent dropdown of both
    ''' grids. For zero or negative keys the dropdowns are left as they were.
    ''' </summary>
    Private Sub DeductionRatesDropdown(ByVal intDeductionKey As Integer)
        Dim dvToUse As DataView
        grdDedEmpleeFreq.ValidationInformation = intDeductionKey
        grdDedEmplrFreq.ValidationInformation = intDeductionKey
        If intDeductionKey > 0 Then
            dvToUse = BusLayer.GetDataView(SU.Procedures.Search.Deduction_Rate_List.ToString, "@Key", intDeductionKey)
            dvToUse.Sort = SU.Fields.Start_Date.ToString
            grdDedEmpleeFreq.DropDownDataViewRefresh(SU.Fields.Percent.ToString, 0, dvToUse)
            grdDedEmplrFreq.DropDownDataViewRefresh(SU.Fields.Percent.ToString, 0, dvToUse)
        End If
    End Sub
#End Region
#Region "HSA Setup"
    ''' <summary>
    ''' Order matters: DeductionDisplayOptions first sets group and checkbox state, and the balance
    ''' editability and rate columns are then computed from that state.
    ''' </summary>
    Private Sub DeductionSetup(ByVal DeductionKey As Integer)
        ' A Static local in an instance method lives for the whole form instance, so the Active =
        ' True filter is added to the deduction list only once.
        Static mbolDeductionListFilered As Boolean
        Try

            DeductionDisplayOptions(DeductionKey)
            ' Each balance entry is editable only while its declining-balance checkbox is checked.
            ControlEditable(txtDedEmpleeBalance, chkDedEmpleeDeclining.Checked, chkDedEmpleeDeclining.Checked, Not chkDedEmpleeDeclining.Checked)
            ControlEditable(txtDedEmplrBalance, chkDedEmplrDeclining.Checked, chkDedEmplrDeclining.Checked, Not chkDedEmplrDeclining.Checked)
            DeductionRatesActivate(grdDedEmpleeFreq, txtDedEmpleeRateType)
            DeductionRatesActivate(grdDedEmplrFreq, txtDedEmplrRateType)

            Call DeductionRatesDropdown(DeductionKey)
            If mbolDeductionListFilered = False Then
                grdDeductionList.ColumnFilterAdd(SU.Fields.Active.ToString, 0, FilterComparisionOperator.Equals, True, True)
                mbolDeductionListFilered = True
            End If
        Catch ex As System.Exception
            LogError(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub DeductionDisplayOptions(ByVal DeductionKey As Integer)
        Try
            ' A key of zero or below means no deduction is selected. Every group is locked and the
            ' lower panel collapsed, and the method returns before any cross-reference work.
            If DeductionKey <= 0 Then
                GroupControlsEditable(grpEmployeeDeducts, False, False, True)
                GroupControlsEditable(grpEmployerDeducts, False, False, True)
                GroupControlsEditable(grpHSA, False, False, True)
                CType(Me.splDeductionBottom, System.Windows.Forms.SplitContainer).Panel2Collapsed = True
                Exit Sub
            End If
            grdDeductXref.Initialized = False
            ' Same rule as in EditAdditional: the deduction is automatic or its rate type is
            ' "Percent of Net".
            Dim bolEnableXrefs As Boolean = (EVDERELMisc.BooleanValue(txtDeductionKey.SearchDataRow, SU.Fields.Automatic.ToString) _
                Or EVDERELStrings.StringValue(txtDeductionKey.SearchDataRow, SU.Fields.RateType.ToString) = "Percent of Net")
            CType(BusLayer, Payroll).EmployeeDeductionsXReferences(grdDeductXref, dcMainDataControl.PrimaryKey, bolEnableXrefs, _
                                                   DeductionKey, dcDeductions.DataIsNew)
            CType(Me.splDeductionBottom, System.Windows.Forms.SplitContainer).Panel2Collapsed = False
            ' The HSA group becomes editable only when the deduction type is HSA, and is locked
            ' otherwise.
            GroupControlsEditable(grpHSA, mintDeductionTypeLkUpKey = SU.LookUpValues.DeductionTypes.HSA, mintDeductionTypeLkUpKey = SU.LookUpValues.DeductionTypes.HSA, _
                                  Not mintDeductionTypeLkUpKey = SU.LookUpValues.DeductionTypes.HSA)
            ' Both requirements are reset here, and no branch below sets them again.
            txtAddenda.Required = False
            txtAmountDue.Required = False
            ' FliBenefit uses only the employee share, Other and HSA use both shares, and
            ' WorkersComp and SUTA use only the employer share. Any other type leaves both share
            ' groups in their previous state.
            Select Case mintDeductionTypeLkUpKey
                Case SU.LookUpValues.DeductionTypes.FliBenefit
                    GroupControlsEditable(grpEmployerDeducts, False, False, True)
                    DeductionDisplayActive(chkDedEmpleeActive, grpEmployeeDeducts, txtDedEmpleeRateType, _
                                           chkDedEmpleeDeclining, txtDedEmpleeBalance, "")
                Case SU.LookUpValues.DeductionTypes.Other, SU.LookUpValues.DeductionTypes.HSA
                    Call DeductionDisplayActive(chkDedEmpleeActive, grpEmployeeDeducts, txtDedEmpleeRateType, _
                                                chkDedEmpleeDeclining, txtDedEmpleeBalance, "")
                    Call DeductionDisplayActive(chkDedEmplrActive, grpEmployerDeducts, txtDedEmplrRateType, _
                                                chkDedEmplrDeclining, txtDedEmplrBalance, "Expense")

                Case SU.LookUpValues.DeductionTypes.WorkersComp, SU.LookUpValues.DeductionTypes.SUTA
                    GroupControlsEditable(grpEmployeeDeducts, False, False, True)
                    Call DeductionDisplayActive(chkDedEmplrActive, grpEmployerDeducts, txtDedEmplrRateType, _
                                chkDedEmplrDeclining, txtDedEmplrBalance, "Expense")
            End Select
        Catch ex As System.Exception
            LogError(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub DeductionDisplayDefault(ByVal ActiveChk As SasControls.SuCheckBox, _
            ByVal GroupBox1 As System.Windows.Forms.GroupBox, _
            ByVal RateType As SasControls.SuComboEntry, ByVal DecliningChk As SasControls.SuCheckBox, _
            ByVal DecliningBal As SasControls.SUEntry, ByVal FreqGrid As SasControls.SuGrid)

        Dim drDetail As DataRow
        Try
            ' Defaults are applied only to an active share that has no saved row: either the
            ' record is new or the table named by the group's Tag is empty. The rate type must
            ' also be unset, or the deduction must be FliBenefit or a fixed-dollars rate.
            If ActiveChk.Checked _
                And (dcDeductions.DataIsNew _
                    Or dcDeductions.EditDataSet.Tables(SU.Tables.Paytrans_Deductions.ToString & EVDERELStrings.ToString(GroupBox1.Tag)).Rows.Count = 0) _
                And (RateType.PrimaryKeyValue Is DBNull.Value _
                    Or mintDeductionTypeLkUpKey = SU.LookUpValues.DeductionTypes.FliBenefit _
                        Or mintRateTypeLkUpKey = SU.LookUpValues.RateTypes.FixedDollars) Then
                drDetail = BusLayer.GetDataRow(SU.Procedures.Select.Deduction_Update.ToString, "@Key", txtDeductionKey.PrimaryKeyValue)
                ' FliBenefit only refreshes the rate columns. Otherwise the deduction's own rate
                ' type is applied when it is nonzero.
                If mintDeductionTypeLkUpKey = SU.LookUpValues.DeductionTypes.FliBenefit Then
                    DeductionRatesActivate(FreqGrid, RateType)
                ElseIf Not mintRateTypeLkUpKey = 0 Then
                    RateType.NewData(Nothing, mintRateTypeLkUpKey, "", ValidationCodes.byCode)
                    DeductionRatesActivate(FreqGrid, RateType)
                End If
                ' The declining flag comes from the deduction's Declining_Balance column, and it
                ' then decides whether the balance entry can be edited.
                DecliningChk.NewData(drDetail.Item(SU.Fields.Declining_Balance.ToString), ValidationCodes.byCode)
                ControlEditable(DecliningBal, DecliningChk.Checked, DecliningChk.Checked, Not DecliningChk.Checked)
            End If
        Catch ex As Exception
            LogError(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Walks a share group's child controls and recurses into nested panels, setting editability
    ''' from the active checkbox. Then it sets or clears the rate type from the deduction and
    ''' rate-type keys.
    ''' </summary>
    Private Sub DeductionDisplayActive(ByVal ActiveChk As SasControls.SuCheckBox, _
                ByVal GroupBox1 As System.Windows.Forms.Control, _
                ByVal RateType As SasControls.SuComboEntry, ByVal DecliningChk As SasControls.SuCheckBox, _
                ByVal DecliningBal As SasControls.SUEntry, ByVal Expense As String)
        Dim Can_Edit As Boolean
        Dim currCtl As System.Windows.Forms.Control
        Try
            ' Can_Edit is true for new data, or when the Paytrans_Deductions table with the
            ' Expense suffix has no rows. For example, an existing record with one employer row
            ' ("Expense") gives False.
            Can_Edit = Not (Not dcDeductions.DataIsNew AndAlso dcDeductions.EditDataSet.Tables(SU.Tables.Paytrans_Deductions.ToString & Expense).Rows.Count <> 0)
            For Each currCtl In GroupBox1.Controls
                ' Branch order matters. The active checkbox stays editable so the share can be
                ' switched on. The balance gets its declining-based rule only while the share is
                ' active, and otherwise falls through to the later branches.
                If currCtl Is ActiveChk Then
                    CType(currCtl, ISasControls).Editable = True
                ElseIf currCtl Is DecliningBal And ActiveChk.Checked Then
                    Call ControlEditable(currCtl, DecliningChk.Checked, DecliningChk.Checked, Not DecliningChk.Checked)
                ElseIf TypeOf (currCtl) Is SuGrid Then
                    currCtl.Enabled = ActiveChk.Checked
                ElseIf TypeOf (currCtl) Is ISasControls Then
                    Call ControlEditable(currCtl, ActiveChk.Checked, False, Can_Edit)
                ElseIf TypeOf (currCtl) Is Panel Then
                    DeductionDisplayActive(ActiveChk, currCtl, RateType, DecliningChk, DecliningBal, Expense)
                End If
            Next
            ' The rate type is required only while its share is active.
            RateType.Required = ActiveChk.Checked

            If ActiveChk.Checked Then
                ' FliBenefit forces the FliRate type and fixed-dollar deductions force
                ' FixedDollars, both locked. Any other deduction unlocks the rate type and resets
                ' its validation code. An inactive share has its rate type cleared.
                If mintDeductionTypeLkUpKey = SU.LookUpValues.DeductionTypes.FliBenefit Then
                    RateType.NewData(Nothing, SU.LookUpValues.RateTypes.FliRate, "", ValidationCodes.byCode)
                    RateType.Editable = False
                ElseIf mintRateTypeLkUpKey = SU.LookUpValues.RateTypes.FixedDollars Then
                    RateType.NewData(Nothing, SU.LookUpValues.RateTypes.FixedDollars, "", ValidationCodes.byCode)
                    RateType.Editable = False
                Else
                    RateType.ValidCode = ValidationCodes.None
                    RateType.Editable = True
                End If
            Else
                RateType.NewData()
            End If
        Catch ex As System.Exception
            LogError(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub
#End Region
End Class
