''' <summary>
''' Form class whose Load event is handled but runs no code.
''' </summary>
Public Class frmHrCustomFields

    Private Sub frmHrCustomFields_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub


End Class
