Imports System.Data.SqlClient
Imports JalnoRen.Business
Imports NortaNix
Imports SasBaseClasses
Imports JalnoRen.SasControls

<CLSCompliant(False)> Partial Public Class frmPr9412013
    Inherits frmPr941Base

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Opens a new copy of this form for the looked-up row, then closes this one. If no row is
    ''' returned, this form still closes.
    ''' </summary>
    Protected Overrides Sub ReloadMe(ByVal drReturned As System.Data.DataRow)
        If Not drReturned Is Nothing Then
            Dim frmNewFormView As New frmPr9412013
            frmNewFormView.SearchDataRow = drReturned
            frmNewFormView.Show()
        End If
        'Close Window
        FormClose(False)
    End Sub

    Private Sub txtCity_TextBoxTextChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtCity.TextBoxTextChanged
    End Sub

End Class
