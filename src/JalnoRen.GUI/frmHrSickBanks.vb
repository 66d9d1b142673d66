' Maintains sick bank records on a form built on the shared HR maintenance base. On load, the main
' panel and the deposits and withdrawals grids are bound to the business layer under their tab
' keys, and each range field is linked to its opposite bound. Overridden hooks then handle the
' steps of a record's life: new-record defaults, balance display and pay-code lock on edit, save
' flags, and print-grid visibility per tab.
Option Compare Text

Imports JalnoRen.SasControls
Imports NortaNix

<CLSCompliant(False)> _
Public Class frmHrSickBanks
    Inherits frmHrMaint

    Private Sub frmHrSickBanks_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each control is bound under the key of the tab that holds it, and both grid data
        ' controls share the form's single BusLayer.
        SetBusinessLayer(panInner, tpSickBanks.Tab.Key)
        SetBusinessLayer(grdDeposits, tpDeposits.Tab.Key)
        SetBusinessLayer(grdWithdrawals, tpWithdrawals.Tab.Key)

        dcDeposits.BusLayer = BusLayer
        dcWithdrawals.BusLayer = BusLayer

        ' Each range field is given its partner as ValidationInformation in both directions, so
        ' either side of a start/end, lower/upper or minimum/maximum pair refers to the other.
        With txtSickBankStartingDate
            .ValidationInformation = txtSickBankEndingDate
        End With

        With txtSickBankEndingDate
            .ValidationInformation = txtSickBankStartingDate
        End With

        With txtSickBankLowerLimit
            .ValidationInformation = txtSickBankUpperLimit
        End With

        With txtSickBankUpperLimit
            .ValidationInformation = txtSickBankLowerLimit
        End With

        With txtSickBankDepositMinimum
            .ValidationInformation = txtSickBankDepositMaximum
        End With

        With txtSickBankDepositMaximum
            .ValidationInformation = txtSickBankDepositMinimum
        End With

        With txtSickBankWithdrawalMinimum
            .ValidationInformation = txtSickBankWithdrawalMaximum
        End With

        With txtSickBankWithdrawalMaximum
            .ValidationInformation = txtSickBankWithdrawalMinimum
        End With
    End Sub

    Protected Overrides Sub AddNewAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        ' A new record starts with the create-pay-code box editable and checked.
        chkCreatePayCode.Editable = True
        chkCreatePayCode.NewData(True, ValidationCodes.AsNeeded)
        MyBase.AddNewAdditional(e)

        ' This is reset after the defaults and the base call, so a fresh record is not flagged as
        ' changed.
        dcMainDataControl.DataIsChanged = False
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            ' Posted balance is the row's initial balance plus Balance from the
            ' SickBanksBalanceSelect table; for example, 10 plus 4.5 shows 14.5. Total balance
            ' adds SckBnkTtlCrrntBlnc instead.
            txtPostedBalance.NewData(EVDEREL.EVDERELNumbers.DecimalValue(e.SelectedDataRow, SU.Fields.SckBnkInlBlnc.ToString) + EVDEREL.EVDERELNumbers.DecimalValue(e.EditDataSet, SU.Procedures.Select.SickBanksBalanceSelect.ToString, SU.Fields.Balance.ToString), ValidationCodes.None)
            txtTotalBalance.NewData(EVDEREL.EVDERELNumbers.DecimalValue(e.SelectedDataRow, SU.Fields.SckBnkInlBlnc.ToString) + EVDEREL.EVDERELNumbers.DecimalValue(e.EditDataSet, SU.Procedures.Select.SickBanksBalanceSelect.ToString, SU.Fields.SckBnkTtlCrrntBlnc.ToString), ValidationCodes.None)

            If e.Selection <> NortaNix.SearchSelection.NewSearch Then
                grdWithdrawals.DisplayLayout.Bands(0).ColumnFilters.ClearAllFilters()
                grdDeposits.DisplayLayout.Bands(0).ColumnFilters.ClearAllFilters()

                'Set create pay codes check box
                Dim iCount As Integer = EVDEREL.EVDERELNumbers.IntegerValue(e.EditDataSet, SU.AdditionalSelectInfo.SickBankKey.ToString, "Count")
                ' The box is editable only when Count is zero; with a count of 3 it stays locked
                ' and unchecked.
                chkCreatePayCode.Editable = iCount = 0
                chkCreatePayCode.NewData(False, ValidationCodes.AsNeeded)
            End If

            ' This stops the balance values loaded above from marking the record as changed.
            dcMainDataControl.DataIsChanged = False
        Catch ex As Exception
            ' Errors are logged under this method's name rather than rethrown.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub SaveAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        ' Every save forces ActStts to True and SMKy to False on the row.
        e.SelectedDataRow(SU.Fields.ActStts.ToString) = True
        e.SelectedDataRow(SU.Fields.SMKy.ToString) = False

        ' Tag carries the pay-code request and is True only when the box is both visible and
        ' checked.
        If chkCreatePayCode.Visible And chkCreatePayCode.Checked Then
            dcMainDataControl.Tag = True
        Else
            dcMainDataControl.Tag = False
        End If
    End Sub

    Protected Overrides Sub SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs)
        MyBase.SelectedTabChanged(sender, e)

        ' Only the deposits and withdrawals tabs show the print tool, each pointing PrintableGrid
        ' at its own grid; other tabs hide the tool but leave PrintableGrid unchanged.
        Select Case e.Tab.Key
            Case tpDeposits.Tab.Key
                ShowPrintGrid = True
                barMenu.Tools(frmMaint.Tools.PrintGrid.ToString).SharedProps.Visible = True
                PrintableGrid = grdDeposits

            Case tpWithdrawals.Tab.Key
                ShowPrintGrid = True
                barMenu.Tools(frmMaint.Tools.PrintGrid.ToString).SharedProps.Visible = True
                PrintableGrid = grdWithdrawals

            Case Else
                ShowPrintGrid = False
                barMenu.Tools(frmMaint.Tools.PrintGrid.ToString).SharedProps.Visible = False
        End Select
    End Sub

    Private Sub txtMainLeaveKey_TextBoxTextChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtMainLeaveKey.TextBoxTextChanged
    End Sub
End Class
