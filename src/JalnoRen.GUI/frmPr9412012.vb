' Replaces this screen with a new instance loaded from the returned row.
Partial Public Class frmPr9412012

    Protected Overrides Sub ReloadMe(ByVal drReturned As System.Data.DataRow)

        ' With no row, the form just closes.
        If Not drReturned Is Nothing Then
            Dim frmScreen As New frmPr9412012
            frmScreen.SearchDataRow = drReturned
            frmScreen.Show()
        End If


        Me.FormClose(False)

    End Sub

End Class
