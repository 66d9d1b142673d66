''' <summary>
''' Inherited form that, on load, passes its panInner panel to SetBusinessLayer.
''' </summary>
Public Class frmFaClasses
    Inherits JalnoRen.GUI.frmFaMaint

    Private Sub frmFaClasses_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SetBusinessLayer(Me.panInner)

    End Sub

End Class
