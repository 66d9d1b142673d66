Option Compare Text
Imports NortaNix
Imports NortaNix.SU

''' <summary>
''' Utilities > User Options: the signed-in user's own options, one record keyed by the current
''' user key. The edit dataset takes the select procedure's name, which the business layer's save
''' routes to the user options save.
''' </summary>
<System.CLSCompliant(False)> Public Class frmSuUserOptions
    Inherits frmSuMaint

    Private Sub frmSuUserOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(panInner)
        ' The record is always the current user's; no search picks another one.
        dcMainDataControl.IdentityControl = Nothing
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            dcMainDataControl.DataFind(SystemSettings.CurrentUserKey)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
        End Try
    End Sub

    Protected Overrides Sub RecordCancel()
        Try
            ' A cancel reloads the stored options.
            FormLoadedDataView(True)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

End Class
