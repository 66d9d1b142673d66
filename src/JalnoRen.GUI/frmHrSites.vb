' Form that, on load, passes its inner panel to SetBusinessLayer; the constructor's
' InitializeComponent call creates that panel beforehand.
#Region " Imports Statements."

Imports JalnoRen.SasControls
Imports JalnoRen.Business
Imports JalnoRen.Interfaces
Imports NortaNix

#End Region

<CLSCompliant(False)> Public Class frmHrSites

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub


#End Region

#Region " Form Level Events "

    Private Sub frmHrSites_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Load runs after the constructor, so panInner already exists here.
        SetBusinessLayer(panInner)
    End Sub

#End Region

End Class
