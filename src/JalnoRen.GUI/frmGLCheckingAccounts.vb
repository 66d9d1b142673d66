' Maintains general ledger checking accounts on top of the shared frmGLMaint editing flow, which
' calls back into these overrides. EditAdditional sets chkSystemLogin from the selected row's
' FederalID, and SaveAdditional writes that choice back to the row. DataSave refuses to save when
' the edit data set reports a positive value for the Checks_Account table. When chkOverride is
' checked, ValidateDone permits at most one selected reconciliation account per fund. User edits
' to the checkbox or the grid re-run or clear that validation.
Option Compare Text
Imports JalnoRen
Imports JalnoRen.SasControls
<System.CLSCompliant(False)> _
Public Class frmGLCheckingAccounts
    Inherits frmGLMaint

    
    Private Sub frmGLCheckingAccounts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(panInner)
        ' When hidden, EditAdditional always leaves the box cleared, so SaveAdditional stores
        ' DBNull in FederalID.
        chkSystemLogin.Visible = NortaNix.SystemSettings.NumberOfFederalIDs > 1
    End Sub

    Protected Overrides Function DataSave(ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
        ' The check runs before the base save, so a blocked save returns Cancel and writes
        ' nothing.
        If EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataSet, _
                            NortaNix.SU.Tables.Checks_Account.ToString(), 0) > 0 Then
            StatusMessage("Error saving data.", True, "Accounts Payable check run in progress with " & _
                          "an override checking account.  Change cannot be saved.")
            Return Windows.Forms.DialogResult.Cancel
        End If

        Return MyBase.DataSave(Clear)
    End Function

    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            ' Because of Option Compare Text, this FederalID comparison ignores case.
            If NortaNix.SystemSettings.NumberOfFederalIDs <= 1 OrElse _
               EVDEREL.EVDERELStrings.StringValue(e.SelectedDataRow, NortaNix.SU.Fields.FederalID.ToString()) <> _
                NortaNix.SystemSettings.SystemLogin Then
                chkSystemLogin.NewData()
            Else
                chkSystemLogin.NewData(True, SasControls.ValidationCodes.Valid)
            End If
        Catch ex As Exception

        End Try
        ' The base edit logic runs only after the checkbox state is set.
        MyBase.EditAdditional(e)
    End Sub

    Protected Overrides Sub SaveAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            If chkSystemLogin.Checked Then
                ' A checked box stamps the current system login into FederalID; an unchecked box
                ' clears the field.
                e.SelectedDataRow(NortaNix.SU.Fields.FederalID.ToString()) = NortaNix.SystemSettings.SystemLogin
            Else
                e.SelectedDataRow(NortaNix.SU.Fields.FederalID.ToString()) = DBNull.Value
            End If
        Catch ex As Exception

        End Try
    End Sub

    Protected Overrides Sub ValidateDone(ByVal e As SasControls.DataEventArgs)
        Dim OverrideView As DataView
        Dim FundKey As String
        Dim View As DataRowView

        Try
            If chkOverride.Checked Then
                ' The separate DataView filters and sorts the same table without disturbing the
                ' grid's own view.
                OverrideView = New DataView(grdReconcillationAccounts.DataView.Table())
                OverrideView.RowFilter = NortaNix.SU.Fields.IsSelected.ToString() & "=True"
                If OverrideView.Count > 1 Then
                    ' Sorting by key puts accounts of the same fund next to each other. For
                    ' example, with FundLength 3, keys 100-1010 and 100-2020 share the prefix 100
                    ' and fail validation.
                    OverrideView.Sort = NortaNix.SU.Fields.GeneralLedgerKey.ToString()
                    FundKey = ""
                    For Each View In OverrideView
                        If FundKey = EVDEREL.EVDERELStrings.Left(View(NortaNix.SU.Fields.GeneralLedgerKey.ToString()), NortaNix.SystemSettings.FundLength) Then
                            chkOverride.ValidationChange("This option may have only one checking account per fund.", "", SasControls.ValidationCodes.Required, True)
                            dcMainDataControl.DataValid = False
                            Exit Sub
                        Else
                            FundKey = EVDEREL.EVDERELStrings.Left(View(NortaNix.SU.Fields.GeneralLedgerKey.ToString()), NortaNix.SystemSettings.FundLength)
                        End If
                    Next
                End If
            End If
            ' This is reached only when no fund repeats or the option is off, and it marks the
            ' checkbox valid.
            chkOverride.ValidationChange("", "", SasControls.ValidationCodes.ValidValue, True)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub chkOverride_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkOverride.CheckStateChangedByUser
        ' This override never reads its argument, so Nothing can be passed.
        ValidateDone(Nothing)
    End Sub

    Private Sub grdReconcillationAccounts_CellChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdReconcillationAccounts.CellChange
        Try
            ' Once the grid is edited, a stale Required error on the checkbox is reset to None.
            If chkOverride.ValidCode = ValidationCodes.Required Then
                chkOverride.ValidationChange("", "", SasControls.ValidationCodes.None, True)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub
 
End Class
