''' <summary>
''' Derives from frmFaMaint and, when loaded, passes its panInner panel to SetBusinessLayer.
''' </summary>
<System.CLSCompliant(False)> _
Public Class frmFaSites
    Inherits frmFaMaint

    Private Sub frmFaSites_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SetBusinessLayer(panInner)

    End Sub


End Class
