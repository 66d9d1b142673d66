''' <summary>
''' Generates invoices in one server-side procedure for the selected fund, invoice date, due date
''' and current batch. Loading the form binds the business layer to the inner panel and defaults
''' both dates to today. Execute validates the data control, runs the procedure with the start-over
''' flag and current user, and reports the returned count or an error.
''' </summary>
Public Class frmApCafeInv
    Inherits JalnoRen.GUI.frmApMaint

    Private Sub frmApCafeInv_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(panInner)
        ' Both dates default to today as a two-digit month, two-digit day and four-digit year.
        txtDueDate.DefaultText = Date.Today.ToString("MM/dd/yyyy")
        txtInvoiceDate.DefaultText = Date.Today.ToString("MM/dd/yyyy")
        Me.TopControl = txtFundKey
    End Sub

    Public Overrides Function FormCancelClosing() As Boolean
        'We do NOT want to run the Form_Closing code in the main form.
        Return False
    End Function

    Protected Overrides Sub Execute()
        Try
            ' If validation fails, nothing runs and no status message is shown.
            If dcMainDataControl.DataValidate Then
                FormBusy(True, "Processing...")
                ' The procedure's single scalar result is converted to an integer and reported as
                ' the number of invoices generated.
                Dim intRecordsCopied As Integer = EVDEREL.EVDERELNumbers.IntegerValue(BusLayer.ExecuteScalar(NortaNix.SU.Procedures.Process.ApCafeInvProcess.ToString, New SqlClient.SqlParameter("@FundKey", txtFundKey.PrimaryKeyValue), New SqlClient.SqlParameter("@InvoiceDate", txtInvoiceDate.DateValue), New SqlClient.SqlParameter("@DueDate", txtDueDate.DateValue), New SqlClient.SqlParameter("@BatchKey", BatchKey), New SqlClient.SqlParameter("@StartBatchOver", chkStartBatchOver.Checked), New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)))
                FormBusy(False, intRecordsCopied.ToString & " invoices generated.")
            End If
        Catch ex As Exception
            Dim udtUpdateResults As NortaNix.UpdateResults = BusLayer.SystemExceptionMessage(ex, False)
            ' Busy is cleared before the error status is set, so the error text is the last
            ' message shown.
            FormBusy(False, "")
            Me.StatusMessage("Error generating invoices.", True, udtUpdateResults.ResultMessage)
        Finally
            ' This clears a busy state left behind if clearing it in the success or error path
            ' itself threw.
            If FormIsBusy() Then FormBusy(False, "")
        End Try
    End Sub
End Class
