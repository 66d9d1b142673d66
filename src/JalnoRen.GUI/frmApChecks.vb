Option Compare Text
Imports JalnoRen.Interfaces
Imports System.Data.SqlClient

<CLSCompliant(False)> _
Public Class frmApChecks

#Region " Form Implementation"

    Private Sub frmApChecks_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Limits every check search to the payables check module.
        SearchParameters = New SqlParameter() {New SqlParameter("@Module", NortaNix.SU.LookUpValues.Modules.AccountsPaybleCheck.ToString)}
        dcMainDataControl.AllowAddNew = False
    End Sub

    Public Overrides Property BusLayer() As IBusiness
        Get
            Return MyBase.BusLayer
        End Get
        Set(ByVal Value As IBusiness)
            ' The assigned value is ignored, so this form always uses a new AccountsPayable
            ' business layer whatever a caller passes.
            MyBase.BusLayer = New Business.AccountsPayable
        End Set
    End Property

    '--------------------------
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            ' Pending edits are saved first; if the user cancels that save, the tool does not run.
            If Me.MaintSave(True, True, False) = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
            Select Case e.Tool.Key

                Case frmMaint.Tools.ChangeCheckDateForBatch.ToString
                    dcMainDataControl.DataNew()
                    Dim frm As New frmApChangeCheckDate
                    ' The dialog gets its own AccountsPayable instance, not this form's.
                    frm.BusLayer = New Business.AccountsPayable
                    SubFormPermission(frm)
                    frm.ShowDialog(Me)
                    frm.Dispose()
                    ' bugfix 11/17/2005
                    ' changing the date after posting didn't change it
                    '   and a subsequent post showed an error
                    'frmApChangeCheckDate had an autopopulator to populate checks to void
                    '   but dcMainData Control used the autopopulator values as search criteria
                    '   instead of just for autopopulation
                    'so the search active view was using them and it caused the error because 
                    '   they were no longer "valid" values
                    dcMainDataControl.SearchDataView = Nothing
                    txtCheckNumber.SearchDataView = Nothing
            End Select
        Catch ex As Exception
            ' Errors from the tool are logged and not rethrown, so the form stays open.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub
    '-------------
    '10/03/2006
    Protected Overrides Sub EntryIDTextBoxGotFocus(ByVal sender As Object)
        'do nothing. Override the Base class
    End Sub

#End Region
 
End Class
