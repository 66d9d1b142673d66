Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls
Imports NortaNix
Imports NortaNix.SU.Fields
Imports NortaNix.SU.Procedures
Imports System.Configuration.ConfigurationManager

<CLSCompliant(False)> _
Public Class frmHrCheckListInstances

    Private Sub frmHrCheckListInstances_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.SetBusinessLayer(panInner)

    End Sub

    Protected Overrides Sub AddNewAdditional(ByVal e As DataEventArgs)
        'allow user to change the id column before saving.
        txtCheckListKey.Enabled = True

        MyBase.AddNewAdditional(e)
    End Sub
    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        'do not allow user to change the id column after saving.
        txtCheckListKey.Enabled = False

        MyBase.EditAdditional(e)
    End Sub
    Protected Overrides Function SaveChangesQuestion(ByVal bolAsk As Boolean, ByVal strHeading As String, ByVal strQuestion As String) As System.Windows.Forms.DialogResult
        Try
            Dim d As System.Windows.Forms.DialogResult = MyBase.SaveChangesQuestion(bolAsk, strHeading, strQuestion)

            ' A Yes answer is turned into Cancel when a new instance has no task rows.
            If d = Windows.Forms.DialogResult.Yes And _
                grdCheckListTaskInstances.Rows.Count = 0 And _
                dcMainDataControl.DataIsNew Then

                'no task rows on a new checklist instance. no reason to insert.
                StatusMessage("Cannot save without checklist tasks.", True)
                Return Windows.Forms.DialogResult.Cancel
            Else
                Return d
            End If


        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
            ' On any error the save is cancelled.
            Return Windows.Forms.DialogResult.Cancel
        End Try
    End Function

    Protected Overrides Sub SaveAdditional(ByVal e As DataEventArgs)

        ' An empty description falls back to the checklist key, so the instance always has an id
        ' value.
        If e.SelectedDataRow(SU.Fields.btch_ds.ToString) Is DBNull.Value Then
            e.SelectedDataRow(SU.Fields.btch_ds.ToString) = txtCheckListKey.TextBoxText
        End If

    End Sub

    Private Sub txtCheckListKey_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtCheckListKey.TextBoxValidated
        Try

            ' Tasks are loaded only for a new instance, so re-validating the key on a saved
            ' instance never reloads the grid.
            If e.ValidateCode = SasControls.ValidationCodes.UniqueValue And _
                dcMainDataControl.DataIsNew Then
                Me.FormBusy(True)

                Dim dsx As DataSet = BusLayer.GetDataSet(SU.Procedures.Select.GetCheckListTasks.ToString, _
                                                             "@CheckListKey", txtCheckListKey.PrimaryKeyValue)

                BusLayer.MergedDataView(SU.Tables.BtchItem, grdCheckListTaskInstances.DataView, dsx, 84, 0D)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Runs even when no load happened, so the busy state is always cleared.
            Me.FormBusy(False)
        End Try
    End Sub

    Private Sub grdCheckListTaskInstances_AfterCellListCloseUp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdCheckListTaskInstances.AfterCellListCloseUp
        ' Stamping is skipped while the form is busy, such as while the checklist's tasks are
        ' being merged into the grid.
        If Me.FormIsBusy Then Exit Sub

        ' Only rows of an already saved instance are stamped with the current user and revision
        ' date; rows of a new instance are left as loaded.
        If Not dcMainDataControl.DataIsNew Then
            With e.Cell.Row
                .Cells(sttsc_user_nr.ToString).Value = SystemSettings.CurrentUserKey
                .Cells(sttsc_user_id.ToString).Value = SystemSettings.CurrentUserID
                .Cells(sttsc_user_nm.ToString).Value = SystemSettings.CurrentUserName
                .Cells(btch_item_rvsn_dt.ToString).Value = Today
            End With 'e.cell.row
        End If
    End Sub
    Private Sub grdCheckListTaskInstances_CellValidated(ByVal Sender As System.Object, _
                       ByVal e As SasControls.GridEventArgs) Handles grdCheckListTaskInstances.CellValidated
        ' Same stamping as on list close-up, so typed edits record who changed the task and when.
        If Not dcMainDataControl.DataIsNew Then
            With e.Cell.Row
                .Cells(sttsc_user_nr.ToString).Value = SystemSettings.CurrentUserKey
                .Cells(sttsc_user_id.ToString).Value = SystemSettings.CurrentUserID
                .Cells(sttsc_user_nm.ToString).Value = SystemSettings.CurrentUserName
                .Cells(btch_item_rvsn_dt.ToString).Value = Today
            End With 'e.cell.row
        End If
    End Sub

End Class
