' Binds the form to the accounts-payable business layer and, on load, passes a single @Module
' search parameter holding the accounts-payable module name.
Partial Public Class frmApRenumberChecks

    Public Overrides Property BusLayer() As Interfaces.IBusiness
        Get
            Return MyBase.BusLayer
        End Get
        Set(ByVal Value As Interfaces.IBusiness)
            ' The incoming value is discarded, so any assignment installs a new AccountsPayable
            ' instance.
            MyBase.BusLayer = New Business.AccountsPayable
        End Set
    End Property

    Private Sub frmApRenumberChecks_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SearchParameters = (New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Module", NortaNix.SU.LookUpValues.Modules.AccountsPayable.ToString)})
    End Sub

End Class
