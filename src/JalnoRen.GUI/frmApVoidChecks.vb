' Accounts-payable form for voiding checks, built on the general ledger void-checks form. On load
' it limits the search to posted, unvoided, voidable, uncashed checks of the accounts-payable
' module. It always uses an AccountsPayable business layer. It refuses to edit a check whose
' journal code is not "CD".
Option Compare Text

Imports JalnoRen.Interfaces
Public Class frmApVoidChecks
    Inherits frmGlVoidChecks

    Private Sub frmApVoidChecks_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles MyBase.Load
        SearchParameters = New System.Data.IDbDataParameter() _
           {New System.Data.SqlClient.SqlParameter("@Posted", 1), _
            New System.Data.SqlClient.SqlParameter("@Voided", 0), _
            New System.Data.SqlClient.SqlParameter("@Voidable", 1), _
            New System.Data.SqlClient.SqlParameter("@Cashed", 0), _
            New System.Data.SqlClient.SqlParameter("@Module", _
                   NortaNix.SU.LookUpValues.Modules.ACCOUNTSPAYABLE.ToString)}
    End Sub

    Public Overrides Property BusLayer() As IBusiness
        Get
            Return MyBase.BusLayer
        End Get
        Set(ByVal value As IBusiness)
            ' The assigned value is not used, and a new Business.AccountsPayable is stored
            ' instead.
            MyBase.BusLayer = New Business.AccountsPayable
        End Set
    End Property

    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            ' With Option Compare Text, "cd" also matches. Any other code shows an error, starts a
            ' new record and skips the base edit.
            If txtJournalCode.TextBoxText <> "CD" Then
                MessageBox.Show("This is not an Accounts Payable check.", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                dcMainDataControl.DataNew()
                Exit Sub
            End If
            MyBase.EditAdditional(e)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
End Class
