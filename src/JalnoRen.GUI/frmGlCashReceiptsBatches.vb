' Maintains cash receipt batch headers: after loading, it sets default values for new batches, and
' when it closes on an existing batch that was not canceled, it opens the cash receipts form for
' that batch's key.
#Region " Imports "

Imports JalnoRen.Business
Imports NortaNix.SU

#End Region

<CLSCompliant(False)> _
Public Class frmGlCashReceiptsBatches

#Region " Form events "

    Private Sub frmGlBudgetBatches_FormClosed _
                (ByVal sender As Object, _
                 ByVal e As System.Windows.Forms.FormClosedEventArgs) _
                 Handles MyBase.FormClosed

        ' Closing on a new row or after a cancel opens nothing further.
        If dcMainDataControl.EditDataRow IsNot Nothing And
           dcMainDataControl.DataIsNew = False And FormCanceled = False Then

            Dim frmCash As New frmGLCashReceipts
            frmCash.BatchKey = EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.PrimaryKey)
            frmCash.Show()

        End If

    End Sub

    Private Sub frmGlCashReceiptsBatches_Load _
                (ByVal sender As Object, _
                 ByVal e As System.EventArgs) _
                 Handles MyBase.Load

        Try
            ' Failures while binding the business layer are logged and not rethrown, so the load
            ' handler returns normally.
            Me.SetBusinessLayer(panInner)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

	Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

		' New batches default to today's date in MM/dd/yyyy form and to the posting type stored in
		' GL system data.
		txtBatchDate.DefaultText = EVDEREL.EVDERELDates.Format(Date.Now, "MM/dd/yyyy")
		txtPostingTypeLkUpKey.DefaultText = mBusLayer.SystemDataRead(SystemFields.GL.DefaultGlPostingType.ToString, _
                                                                     LookUpValues.Modules.GL)

		MyBase.FormLoadedDataView(FormDataIsLoaded)
	End Sub

#End Region

End Class
