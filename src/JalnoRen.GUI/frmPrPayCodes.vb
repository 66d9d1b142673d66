' Maintains payroll pay codes through the record lifecycle inherited from frmPrMaint, whose add,
' edit, save, copy and validate hooks this class overrides. Option Compare Text makes every
' "Contract" comparison below case-insensitive. A pay code of type Contract has its rate fields
' locked, and on save its overtime, hours, leave and overtime pay code values are cleared. The
' expense account grid works with the default rate: a header click picks FixTo or RatePercent as
' the editable split column and stores that choice in the grid's Tag. When the default rate is
' validated, the splits are recalculated from that rate and that column, and they are checked
' against it again before a save.
Option Compare Text

Imports JalnoRen.Interfaces
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.Business
Imports JalnoRen.SasControls
Imports NortaNix

Public Class frmPrPayCodes
    Inherits frmPrMaint

    ''' <summary>
    ''' Check box drawn on grdXref group-by rows for the Description grouping; it is installed as
    ''' the grid's creation filter in Load, and its click event selects or clears the rows in that
    ''' group.
    ''' </summary>
    Private WithEvents chkSelectedGroupBy As New suGridCheckBoxOnGroupBy(SU.Fields.Description.ToString)

#Region " Windows Form Designer generated code "

#End Region

#Region "Form Events"
    Private Sub frmPrPayCodes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(panInner)

        grdXref.CreationFilter = chkSelectedGroupBy
        ' Group-by rows cannot be selected themselves, so group selection goes only through the
        ' check box.
        grdXref.DisplayLayout.Override.SelectTypeGroupByRow = SelectType.None
        grdXref.GroupByInitialize("[value]", True, True)

        ' Set validation ControlParents/TextBoxes
        grdExpenseAccounts.ValidationInformation = txtDefaultRate
        ' The split column starts as FixTo, matching one case of the header-click handler, and
        ' RatePercent stays locked until its header is clicked.
        grdExpenseAccounts.Tag = SU.Fields.FixTo.ToString
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        splGeneral.SetWidthToControls(splGeneral.Panel1)

        MyBase.FormLoadedDataView(FormDataIsLoaded)
    End Sub

    Protected Overrides Sub AddNewAdditional(ByVal e As DataEventArgs)
        ' New records start with rate fields locked until the pay code type is validated.
        EnableRateRields(False)
        ' Set the active checkbox to active by default when adding a new record
        chkActive.NewData(True, ValidationCodes.NewData)
        ' Set the search value to this record
        txtOvertimePayCodeKey.ColumnFilterClear(SU.Fields.PayCodeID.ToString)
        ' Both add and edit filter the Xref grid to rows whose Active value equals True.
        grdXref.ColumnFilterAdd(SU.Fields.Active.ToString, 0, FilterComparisionOperator.Equals, True, True)
        MyBase.AddNewAdditional(e)
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        ' The overtime pay code lookup is filtered to exclude this record's own PayCodeID, so a
        ' code is not offered as its own overtime code; for new records that filter is cleared
        ' instead.
        EnableRateRields(txtPayCodeTypeLkupKey.Text <> "Contract")
        ' Set the search value to this record
        txtOvertimePayCodeKey.ColumnFilterAdd(SU.Fields.PayCodeID.ToString, FilterComparisionOperator.NotEquals, txtPayCodeID.TextBoxText, True)
        grdXref.ColumnFilterAdd(SU.Fields.Active.ToString, 0, FilterComparisionOperator.Equals, True, True)
        MyBase.EditAdditional(e)
    End Sub

    Protected Overrides Sub SaveAdditional(ByVal e As DataEventArgs)
        Try
            ' Contract codes keep no overtime, hours or leave data, so those fields are zeroed or
            ' set to DBNull before the save goes on.
            If txtPayCodeTypeLkupKey.Text = "Contract" Then
                With e.SelectedDataRow
                    .Item(SU.Fields.Overtime.ToString) = 0
                    .Item(SU.Fields.HoursWorked.ToString) = 0
                    .Item(SU.Fields.LeaveKey.ToString) = DBNull.Value
                    .Item(SU.Fields.OvertimePayCodeKey.ToString) = DBNull.Value
                End With
            End If
            ChangeAllQuestion(txtPayCodeDescription.TextBoxText, e.EditDataSet.Tables(SU.Tables.Xref.ToString))
            ' Let the user know that we are at least doing something...
            FormBusy(True, "Saving...")

        Catch exc As Exception
            LogError(exc, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        ' Runs even when the block above throws, because those exceptions are logged and
        ' swallowed.
        MyBase.SaveAdditional(e)
    End Sub

    Protected Overrides Sub SaveCopy(ByVal e As DataEventArgs)
        Dim dtMain As DataTable
        Dim dtXref As DataTable
        Dim ex As Exception
        Try
            ' Both grid tables are copied before the base copy runs, and their rows are then added
            ' to the edit data set's PrExpenseSplit and Xref tables, each keyed by the given key
            ' field.
            dtMain = grdExpenseAccounts.DataView.Table.Copy
            dtXref = grdXref.DataView.Table.Copy

            MyBase.SaveCopy(e)

            mBusLayer.AddRows(dcMainDataControl.EditDataSet.Tables(SU.Tables.PrExpenseSplit.ToString), dtMain, SU.Fields.PrExpenseSplitKey.ToString)
            mBusLayer.AddRows(dcMainDataControl.EditDataSet.Tables(SU.Tables.Xref.ToString), dtXref, SU.Fields.XrefKey.ToString)

            ' If an exception is thrown above, these disposals are skipped.
            dtMain.Dispose()
            dtXref.Dispose()
        Catch ex
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub SaveDone(ByVal e As UpdateEventArgs)
        Try
            ' When pay codes change these need to be set each time dcmain is called or
            ' done saving
            If dcMainDataControl.SearchDataView IsNot Nothing Then
                ' After each save the overtime lookup gets a new DataView over the main search
                ' table, so it lists the pay codes as they now stand.
                txtOvertimePayCodeKey.SearchDataView = New DataView(dcMainDataControl.SearchDataView.Table)
            End If

            MyBase.SaveDone(e)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub ValidateDone(ByVal e As DataEventArgs)
        ' If the expense split grid does not agree with the default rate, the data is marked
        ' invalid and the save is cancelled.
        If Not CType(BusLayer, Payroll).ValidateExpenseAccountGrid(grdExpenseAccounts, txtDefaultRate.TextBoxValue, True, False) Then
            dcMainDataControl.DataValid = False
            e.Cancel = True
        End If
    End Sub
#End Region

#Region " Control Events "
    Private Sub chkActive_BeforeCheckStateChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles chkActive.BeforeCheckStateChanged
        Try
            ' Only a user unchecking an existing active record goes on; system changes, data edit
            ' events, new records and an already unchecked box leave early.
            If chkActive.InSystemDataChangeFunctions OrElse dcMainDataControl.InDataEditEvents OrElse dcMainDataControl.DataIsNew OrElse Not chkActive.Checked Then Exit Sub

            ' When making this record inactive make sure there are no employees with a remaining balance
            ' for this pay code.  If there are, confirm with the user before completing the update.
            If EVDEREL.EVDERELNumbers.IntegerValue(txtPayCodeTypeLkupKey.PrimaryKeyValue) = Business.Payroll.PayCodeType.Contract AndAlso EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataSet, SU.Tables.EmployeePayCodeDetail.ToString, 0) > 0 Then
                ' Answering No cancels the change, and the record stays active.
                If MessageBox.Show("There are employees with remaining balances for this contract pay code.  Do you want to continue?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then e.Cancel = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtDefaultRate_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtDefaultRate.TextBoxValidated
        ' The splits are recalculated from the new default rate, using the column name held in the
        ' Tag (FixTo or RatePercent).
        CType(BusLayer, Payroll).RefigureExpenseAccountSplits(grdExpenseAccounts.DataView.Table, txtDefaultRate.TextBoxValue, grdExpenseAccounts.Tag.ToString)
    End Sub

    Private Sub txtPayCodeTypeLkupKey_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtPayCodeTypeLkupKey.TextBoxValidated
        EnableRateRields(txtPayCodeTypeLkupKey.Text <> "Contract")
    End Sub

    Private Sub EnableRateRields(ByVal Enabled As Boolean)
        ' The rates panel and the default rate box are locked or unlocked together, so a Contract
        ' type disables both.
        GroupControlsEditable(panRates, Enabled, False, Not Enabled)
        ControlEditable(txtDefaultRate, Enabled, False, Not Enabled)
    End Sub

    Protected Overrides Sub PrintGrid()
        PrintGrid(grdExpenseAccounts, grdXref)
    End Sub

    Private Sub chkSelectedGroupBy_GroupByCheckBoxClicked(ByVal sender As Object, ByVal e As GroupByCheckBoxEventArgs) Handles chkSelectedGroupBy.GroupByCheckBoxClicked
        ' Checking a group-by box selects every row under that group, and unchecking clears them.
        grdXref.SelectUnselectAll(e.GroupByRow, e.CheckState = CheckState.Checked)
    End Sub

    Private Sub grdXref_BeforeEnterEditMode(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles grdXref.BeforeEnterEditMode
        ' Only XrefLinkKey cells are restricted: they can be edited when the row's XrefTableKey is
        ' LkupSecurityStates or LkupSecurityCounties, and any other table cancels edit mode.
        Select Case grdXref.ActiveCell.Column.Key
            Case SU.Fields.XrefLinkKey.ToString
                Select Case EVDEREL.EVDERELNumbers.IntegerValue(grdXref.ActiveRow.Cells(SU.Fields.XrefTableKey.ToString).Value)
                    Case SU.Tables.LkupSecurityStates, SU.Tables.LkupSecurityCounties
                    Case Else
                        e.Cancel = True
                End Select
        End Select
    End Sub

    Private Sub grdExpenseAccounts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdExpenseAccounts.Click
        Dim element As Infragistics.Win.UIElement = grdExpenseAccounts.GetUIElement()

        ' Only clicks that resolve to a column header are acted on, and other clicks are ignored.
        If element IsNot Nothing AndAlso element.SelectableItem IsNot Nothing Then
            If TypeOf element.SelectableItem Is ColumnHeader Then
                Dim header As ColumnHeader = CType(element.SelectableItem, ColumnHeader)
                ' FixTo and RatePercent exclude each other; for example, clicking the RatePercent
                ' header disables the FixTo header, sets FixTo cells to NoEdit, allows edits in
                ' RatePercent, and stores RatePercent in the Tag for later split recalculation.
                Select Case header.Column.Key
                    Case SU.Fields.FixTo.ToString
                        grdExpenseAccounts.DisplayLayout.Bands(0).Columns(SU.Fields.RatePercent.ToString).Header.Enabled = False
                        grdExpenseAccounts.ColumnCellActivation(SU.Fields.RatePercent.ToString, Activation.NoEdit, 0)
                        grdExpenseAccounts.DisplayLayout.Bands(0).Columns(SU.Fields.FixTo.ToString).Header.Enabled = True
                        grdExpenseAccounts.ColumnCellActivation(SU.Fields.FixTo.ToString, Activation.AllowEdit, 0)
                        grdExpenseAccounts.Tag = SU.Fields.FixTo.ToString
                    Case SU.Fields.RatePercent.ToString
                        grdExpenseAccounts.DisplayLayout.Bands(0).Columns(SU.Fields.FixTo.ToString).Header.Enabled = False
                        grdExpenseAccounts.ColumnCellActivation(SU.Fields.FixTo.ToString, Activation.NoEdit, 0)
                        grdExpenseAccounts.DisplayLayout.Bands(0).Columns(SU.Fields.RatePercent.ToString).Header.Enabled = True
                        grdExpenseAccounts.ColumnCellActivation(SU.Fields.RatePercent.ToString, Activation.AllowEdit, 0)
                        grdExpenseAccounts.Tag = SU.Fields.RatePercent.ToString
                End Select
            End If
        End If
    End Sub
#End Region
End Class
