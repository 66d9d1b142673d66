''' <summary>
''' Edits GAAP beginning-balance batches, binding the base form's business layer to the inner panel
''' on load. Searches return only unposted reversing-GAAP batches of this form's batch type, and
''' saves set fixed batch flags. Closing on a saved, uncanceled batch opens the beginning-balances
''' form for that batch's key.
''' </summary>
Public Class frmGlGaapBeginningBalancesBatch

#Region " Event Handlers "
    Private Sub frmGlGaapBeginningBalancesBatch_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' New, canceled or missing rows skip the follow-up form, so balances open only for a
            ' batch that already has a stored key.
            If dcMainDataControl.EditDataRow IsNot Nothing And dcMainDataControl.DataIsNew = False And FormCanceled = False Then
                Dim frmBeginningBalances As New frmGlGaapBeginningBalances
                frmBeginningBalances.BatchKey = EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.PrimaryKey)
                frmBeginningBalances.Show()
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub frmGlGaapBeginningBalancesBatch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            SetBusinessLayer(panInner)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub FormSearchParameters()
        ' Posted batches never match, since the posted filter is fixed at False.
        SearchParameters = New System.Data.IDbDataParameter() {New System.Data.SqlClient.SqlParameter("@BatchType", BatchType.ToString), New System.Data.SqlClient.SqlParameter("@ReversingGaap", True), New System.Data.SqlClient.SqlParameter("@Posted", False)}
    End Sub

    Protected Overrides Sub SaveAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            ' These flags go on the event's selected row, while the prior-period flag below is
            ' written to the data control's edit row.
            e.SelectedDataRow.Item(NortaNix.SU.Fields.BatchEliminationBatch.ToString) = 0
            e.SelectedDataRow.Item(NortaNix.SU.Fields.BatchUpdateCurrent.ToString) = 1

            dcMainDataControl.EditDataRow.Item(NortaNix.SU.Fields.BatchApplyInvoiceLevelPriorPeriodAdjustment.ToString) = False

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region
End Class
