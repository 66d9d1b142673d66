''' <summary>
''' Form built on frmHrMaint whose only added behavior is passing panInner to SetBusinessLayer when
''' it loads.
''' </summary>
<CLSCompliant(False)> _
Public Class frmHrCertificateTypes
    Inherits frmHrMaint

    Private Sub frmHrCertificateTypes_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        SetBusinessLayer(panInner)
    End Sub
End Class
