' Lets the user change the processing month recorded for a payroll check, reusing the
' general-ledger void-check-month form it inherits from. On load it limits the check search to the
' PR module and marks the check number box for extra validation. Execute sends the selected
' check's key, the new month and the current user's key to one stored procedure, then resets the
' form on success or reports the returned message on failure.
Imports SasBaseClasses.Common
Imports SasBaseClasses.GuiCommon
Imports JalnoRen.SasControls
Imports EVDEREL.guiMaint
Imports JalnoRen.Interfaces
Imports JalnoRen.Business
Imports SasBaseClasses
Imports NortaNix

Public Class frmPrChangeVoidCheckMonth
    Inherits frmGlChangeVoidCheckMonth

Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The module is passed as the enum member's name, "PR", so the inherited lookup lists only
        ' payroll checks.
        SearchParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@Module", CType(SU.LookUpValues.Modules.PR, SU.LookUpValues.Modules).ToString())}

        CType(Me.txtCheckNumber, SuControlParent).RequiresAdditionalValidation = True
    End Sub

    Protected Overrides Sub Execute()
        'execute applicable processing for form once exit criteria has been met.

        Try
            ' With no check selected there is no primary key to send, so the method returns before
            ' the form is marked busy.
            If dcMainDataControl.EditDataRow Is Nothing Then
                Return
            End If

            FormBusy(True, "Processing...")
            Dim typResults As New NortaNix.UpdateResults

            typResults = BusLayer.ExecuteStoredProcedure(CType(SU.Procedures.Process.UpdateProcessingMonths, SU.Procedures.Process).ToString, _
                                                        New SqlClient.SqlParameter("@CheckKey", dcMainDataControl.PrimaryKey), _
                                                        New SqlClient.SqlParameter("@VoidProcessingMonth", txtNewMonth.DateValue), _
                                                        New SqlClient.SqlParameter("@CurrentUserKey", CType(SystemSettings.CurrentUserKey, String)))


            FormBusy(False)
            ' An ErrorNumber of zero means success, and DataNew clears the form for the next
            ' check; on failure the entry stays in place and the procedure's ResultMessage is
            ' shown.
            If typResults.ErrorNumber = 0 Then
                dcMainDataControl.DataNew()
                StatusMessage("Processing Month is changed")
            Else
                StatusMessage("Error changing processing month.", True, typResults.ResultMessage)
            End If

        Catch ex As Exception
            ' The busy state is cleared only if it is still set, because the exception may come
            ' before or after FormBusy(False).
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name)
            If FormIsBusy() Then
                FormBusy(False)
            End If
        End Try
    End Sub
End Class
