''' <summary>
''' Form whose constructor builds its designer controls and whose Load handler passes the inner
''' panel to SetBusinessLayer.
''' </summary>
Public Class frmFaDepartments

#Region "Instance Variables"

#End Region

#Region "Constructors"
    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub
#End Region

#Region "Business Layer Code"
#End Region

#Region "Form Code"
#End Region

#Region "Control Code"
    Private Sub frmDepartments_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load fires after the constructor's InitializeComponent, so panInner already exists here.
        SetBusinessLayer(Me.panInner)
    End Sub

#End Region

End Class
