Imports SasBaseClasses.GlobalMethods

Public Class frmPrBatch

    Private Sub FormLoad(ByVal sender As System.Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The type name and its lookup key both come from BatchType, so the search stays on
        ' unposted batches of this form's own type.
        Me.SearchParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@BatchType", CType(BatchType, SU.LookUpValues.BatchTypes).ToString), New SqlClient.SqlParameter("@BatchTypeLkUpKey", BatchType), New SqlClient.SqlParameter("@Posted", CType(False, Boolean))}
    End Sub

    Private Sub BatchFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        'If the date is not null, the form was not cancelledm and the payrll is not new, give them a warning about recalculating
        If dcMainDataControl.EditDataRow IsNot Nothing And Not dcMainDataControl.DataIsNew And Not Me.FormCanceled Then
            ' A non-null PyStubCount marks the batch as already calculated; a null count means
            ' not yet calculated, so no warning is shown.
            If dcMainDataControl.EditDataRow.Item(CType(Fields.PyStubCount, SU.Fields).ToString) IsNot DBNull.Value Then
                MessageBox.Show("This batch has already been calculated. You may need to recalculate payroll if changes are made.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

    End Sub

End Class
