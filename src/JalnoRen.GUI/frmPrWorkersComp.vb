Option Strict On
Option Explicit On 
Imports System.Windows.Forms
Imports JalnoRen
Imports JalnoRen.Business
Imports JalnoRen.SasControls

Public Class frmPrWorkersComp
    Inherits JalnoRen.GUI.frmPrMaint

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#Region "Form Events"
    Private Sub frmPrWorkersComp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs on Load, after InitializeComponent has assigned the Payroll business layer, for the
        ' controls inside panInner.
        Me.SetBusinessLayer(Me.panInner)
    End Sub
#End Region

End Class
