''' <summary>
''' Subclass of frmFaMaint whose load handler passes panInner to the inherited SetBusinessLayer.
''' </summary>
Public Class frmFaDisposalTypes
    Inherits frmFaMaint
    Private Sub frmFaDisposalTypes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(panInner)
    End Sub
End Class
