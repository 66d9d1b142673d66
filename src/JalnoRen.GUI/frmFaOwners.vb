''' <summary>
''' Specializes frmFaMaint only by passing panInner to SetBusinessLayer when the form loads.
''' </summary>
<CLSCompliant(False)> _
Public Class frmFaOwners
    Inherits frmFaMaint

    Private Sub frmFaOwners_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(Me.panInner)
    End Sub

End Class
