''' <summary>
''' Picks (or adds) the payroll batch that Update Payroll with Packages writes retroactive pay
''' into. The caller reads the chosen batch through SelectedDataRow after the dialog closes;
''' it is Nothing when no saved batch was chosen.
''' </summary>
Public Class frmNgBatches

    Private Sub FormLoad(ByVal sender As System.Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The search lists only unposted batches of this form's type, as the payroll batch form does.
        Me.SearchParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@BatchType", BatchType.ToString), New SqlClient.SqlParameter("@BatchTypeLkUpKey", BatchType), New SqlClient.SqlParameter("@Posted", False)}
        SetBusinessLayer(panInner)
    End Sub

    Protected Overrides Sub SaveAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        If Me.dcMainDataControl.DataIsNew Then
            ' Only new rows are stamped with the type; existing batches keep theirs.
            e.SelectedDataRow(NortaNix.SU.Fields.BatchTypeLkUpKey.ToString) = Me.BatchType
        End If
        MyBase.SaveAdditional(e)
    End Sub

End Class
