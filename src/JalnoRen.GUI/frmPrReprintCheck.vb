' Adapts the general reprint-check form to payroll: on load, the search is limited to posted,
' non-voided checks of the Payroll_Deductions module. The check-number control is flagged for
' additional validation. As in the renumber form, the BusLayer setter always stores a new
' Business.Payroll.
Imports System.Data.SqlClient

Partial Public Class frmPrReprintCheck
    Inherits JalnoRen.GUI.frmGlReprintCheck

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private Sub frmPrReprintCheck_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.SearchParameters = _
            New SqlParameter() {New SqlParameter("@Posted", 1), _
             New SqlParameter("@Voided", 0), _
             New SqlParameter("@Module", Global.NortaNix.SU.LookUpValues.Modules.Payroll_Deductions.ToString())}
        ' The explicit cast throws InvalidCastException unless txtCheckNumber is a
        ' SuControlParent.
        CType(Me.txtCheckNumber, JalnoRen.SasControls.SuControlParent).RequiresAdditionalValidation = True

    End Sub

    Public Overrides Property BusLayer() As JalnoRen.Interfaces.IBusiness
        Get
            Return MyBase.BusLayer
        End Get

        Set(ByVal Value As JalnoRen.Interfaces.IBusiness)
            MyBase.BusLayer = New Business.Payroll()
        End Set
    End Property

End Class
