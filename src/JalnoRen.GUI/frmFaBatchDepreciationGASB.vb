' Once the form closes on an existing, non-new batch row without being cancelled, it opens
' frmFaProcessDepreciationGASB for that batch, with the primary key turned into an integer batch
' key. On load, adding rows is switched off whenever a search row was supplied, and the business
' layer is bound to the inner panel.
Imports JalnoRen.SasControls
Imports NortaNix.SU.Columns
Imports NortaNix.SU.LookUpValues
Public Class frmFaBatchDepreciationGASB : Inherits JalnoRen.GUI.frmFaBatch

#Region " Variables "
#End Region

#Region " Properties "
#End Region

    Private Sub frmFaBatchDepreciationGASB_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Not (dcMainDataControl.EditDataRow Is Nothing) And Not dcMainDataControl.DataIsNew And Not Me.FormCanceled Then
            Dim f As New frmFaProcessDepreciationGASB
            f.BatchKey = EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.PrimaryKey)
            f.Show()
        End If
    End Sub

    Private Sub frmFaBatchDepreciationGASB_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If Not SearchDataRow Is Nothing Then
                dcMainDataControl.AllowAddNew = False
            End If
            SetBusinessLayer(Me.panInner)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#Region " Form Functions "
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        txtDescription.DefaultText = Me.Text & " "
        ' Validation is chained: the batch date is checked against txtMonth, and txtMonth in turn
        ' against BatchType.
        txtBatchDate.ValidationInformation = txtMonth
        txtMonth.ValidationInformation = BatchType
        MyBase.FormLoadedDataView(FormDataIsLoaded)
    End Sub
#End Region

End Class
