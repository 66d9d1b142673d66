' Adapts the general renumber-checks form to payroll: when the form loads it limits the search to
' the Payroll_Deductions module. The BusLayer setter disregards the value it is given and stores a
' new Business.Payroll in the base property.
Imports System.Data.SqlClient

Partial Public Class frmPrRenumberchecks
    Inherits JalnoRen.GUI.frmGlRenumberChecks

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private Sub frmPrRenumberchecks_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The module filter is the enum member's name, which ToString produces.
        Me.SearchParameters = _
            New SqlParameter() {New SqlParameter("@Module", _
             Global.NortaNix.SU.LookUpValues.Modules.Payroll_Deductions.ToString())}

    End Sub

    Public Overrides Property BusLayer() As JalnoRen.Interfaces.IBusiness
        Get
            Return MyBase.BusLayer
        End Get

        Set(ByVal Value As JalnoRen.Interfaces.IBusiness)
            ' Each assignment replaces the previous business object with a fresh Payroll instance.
            MyBase.BusLayer = New Business.Payroll()
        End Set
    End Property
End Class
