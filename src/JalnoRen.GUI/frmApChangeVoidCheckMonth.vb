' Runs the general-ledger void-check-month form for Accounts Payable. On load it sets the @Module
' search parameter to the AP module and marks the check number as needing additional validation.
' Execute requires a loaded record and calls the Void_Month_Change stored procedure with that
' record's primary key as @CheckKey, the new month's date, and the current user. On success the
' form starts a new record; otherwise it shows the procedure's result message.
Imports JalnoRen.SasControls
Imports JalnoRen.Business
Imports NortaNix

<CLSCompliant(False)> Public Class frmApChangeVoidCheckMonth
    Inherits JalnoRen.GUI.frmGlChangeVoidCheckMonth

    Private Sub FormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.SearchParameters = New System.Data.SqlClient.SqlParameter() {New SqlClient.SqlParameter("@Module", SU.LookUpValues.Modules.Accounts_Payable.ToString)}
        txtCheckNumber.RequiresAdditionalValidation = True

    End Sub

    Protected Overrides Sub Execute()
        Try
            ' With no record loaded there is no check key to send, so nothing runs.
            If dcMainDataControl.EditDataRow Is Nothing Then
                Exit Sub
            End If

            FormBusy(True, "Processing...")

            Dim SaveResultRTN As UpdateResults = BusLayer.ExecuteStoredProcedure(SU.Procedures.Process.Void_Month_Change.ToString, _
                                                                                 New System.Data.SqlClient.SqlParameter() { _
                                                                                 New System.Data.SqlClient.SqlParameter("@CheckKey", _
                                                                                 dcMainDataControl.PrimaryKey), _
                                                                                 New System.Data.SqlClient.SqlParameter("@VoidProcessingMonth", txtNewMonth.DateValue()), _
                                                                                 New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)})


            ' Busy is cleared before the result is reported. The catch clears it again only if an
            ' exception left it set.
            FormBusy(False)

            ' An ErrorNumber of 0 is the only result treated as success.
            If SaveResultRTN.ErrorNumber = 0 Then
                dcMainDataControl.DataNew()
                StatusMessage("Processing Month is changed")
            Else
                StatusMessage("Error changing processing month.", True, SaveResultRTN.ResultMessage)
            End If


        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name)
            If FormIsBusy() Then FormBusy(False)
        End Try
    End Sub

End Class
