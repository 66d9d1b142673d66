''' <summary>
''' On load, the form passes its inner panel to SetBusinessLayer, its only setup step.
''' </summary>
Public Class frmGlDirectDepositDebitRecords

    Private Sub frmGlDirectDepositDebitRecords_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(Me.panInner)
    End Sub

End Class
