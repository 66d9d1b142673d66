' Runs the expense batch form. On load it sets up a search for unposted expense batches, and under
' accrual it locks the include purchase orders box. New records default that box to checked under
' accrual, and each save stamps the batch type onto the row. When the form closes on an existing
' record that was not cancelled, it opens the outstanding payables form for that batch.
Imports SU = NortaNix.SU
Imports JalnoRen.SasControls
Imports System.Data.SqlClient

Public Class frmApInvExpBatch
    Inherits frmApMaint

#Region " Form Events "
    Private Sub frmApInvExpBatch_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' All three conditions must hold: there is a current row, the row is not new, and the form
        ' was not cancelled.
        If Not dcMainDataControl.EditDataRow Is Nothing And _
            Not dcMainDataControl.DataIsNew And _
            Not FormCanceled Then

            Dim frm As New frmApExpenseOutstandingPayables

            ' The batch's primary key is passed to the payables form as an integer.
            DirectCast(frm, frmApExpenseOutstandingPayables).BatchKey = EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.PrimaryKey)
            CType(frm, frmApExpenseOutstandingPayables).Show()

        End If

    End Sub

    Private Sub frmApInvExpBatch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me

            ' Limits the search to expense batches that are not posted.
            .SearchParameters = New SqlParameter() _
                {New SqlParameter("@BatchType", SU.LookUpValues.BatchTypes.ApExpBatch.ToString), _
                New SqlParameter("@BatchTypeLkUpKey", SU.LookUpValues.BatchTypes.ApExpBatch), _
                New SqlParameter("@Posted", False)}

            txtEntryDate.DefaultText = DateTime.Today.ToString("MM/dd/yyyy")

            Dim DateFields As New Dictionary(Of SU.Fields, SuDateEntry)

            DateFields.Add(txtToDate.DataFieldName, txtToDate)
            DateFields.Add(txtFromDate.DataFieldName, txtFromDate)

            ' Both date controls share one dictionary keyed by field, so each can check its value
            ' against the other.
            txtFromDate.ValidationInformation = DateFields
            txtToDate.ValidationInformation = DateFields

            If NortaNix.SystemSettings.Accrual Then
                .ControlEditable(chkIncludePurchaseOrders, False, False, False)
            End If

            SetBusinessLayer(panInner)

            ' A form opened from a search result cannot add new batches.
            If Not SearchDataRow Is Nothing Then
                .dcMainDataControl.AllowAddNew = False
            End If

        End With

    End Sub

#End Region

#Region " Methods "
    Protected Overrides Sub AddNewAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)

        If NortaNix.SystemSettings.Accrual Then
            chkIncludePurchaseOrders.NewData(True, ValidationCodes.Valid)
        End If

        ' The accrual default is set before the base add runs.
        MyBase.AddNewAdditional(e)

    End Sub

    Protected Overrides Sub SaveAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)

        ' The batch type is written onto the row each time it is saved.
        dcMainDataControl.EditDataRow.Item(SU.Fields.BatchTypeLk.ToString) = BatchType
    End Sub


#End Region


End Class
