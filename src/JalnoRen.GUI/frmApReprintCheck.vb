' Binds the form to the accounts-payable business layer and, on load, supplies search parameters
' @Posted = 1, @Voided = 0 and @Module set to the accounts-payable module name, then flags the
' check-number control for extra validation.
Partial Public Class frmApReprintCheck

    Public Overrides Property BusLayer() As Interfaces.IBusiness
        Get
            Return MyBase.BusLayer
        End Get
        Set(ByVal Value As Interfaces.IBusiness)
            ' Whatever value is assigned, the base always receives a new AccountsPayable.
            MyBase.BusLayer = New Business.AccountsPayable
        End Set
    End Property

    Private Sub frmApReprintCheck_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SearchParameters = (New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Posted", 1), _
                                                                         New System.Data.SqlClient.SqlParameter("@Voided", 0), _
                                                                         New System.Data.SqlClient.SqlParameter("@Module", NortaNix.SU.LookUpValues.Modules.AccountsPayable.ToString)})

        ' The cast reaches RequiresAdditionalValidation and throws InvalidCastException if
        ' txtCheckNumber is not a SuControlParent.
        CType(Me.txtCheckNumber, SasControls.SuControlParent).RequiresAdditionalValidation = True
    End Sub

End Class
