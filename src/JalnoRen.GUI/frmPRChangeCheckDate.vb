''' <summary>
''' Sets the form's search parameters when it loads, so that searches are limited to the Payroll
''' module.
''' </summary>
Public Class frmPRChangeCheckDate

    Private Sub frmPRChangeCheckDate_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.SearchParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@Module", SU.LookUpValues.Modules.Payroll.ToString)}
    End Sub

End Class
