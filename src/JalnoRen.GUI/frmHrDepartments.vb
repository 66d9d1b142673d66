' Form that, when loaded, passes its inner panel to SetBusinessLayer; Option Compare Text makes
' string comparisons case-insensitive.
Option Compare Text

Public Class frmHrDepartments

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmHrDepartments_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(Me.panInner)
    End Sub

End Class
