''' <summary>
''' When the form loads, it hands panInner to SetBusinessLayer.
''' </summary>
Public Class frmFaConditions

    Private Sub frmFaConditions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.SetBusinessLayer(panInner)
    End Sub

End Class
