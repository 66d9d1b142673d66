' Runs the general-ledger change-check-date form for Accounts Payable by passing the AP module as
' @Module on load.
Imports JalnoRen.SasControls
Imports JalnoRen.Business
Imports NortaNix

<CLSCompliant(False)> Public Class frmApChangeCheckDate
    Inherits JalnoRen.GUI.frmGlChangeCheckDate

    Private Sub frmApChangeCheckDate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SearchParameters = New System.Data.SqlClient.SqlParameter() {New SqlClient.SqlParameter("@Module", SU.LookUpValues.Modules.Accounts_Payable.ToString)}
    End Sub

End Class
