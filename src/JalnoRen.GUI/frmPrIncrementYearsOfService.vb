' Runs the years-of-service increment for the employees ticked in grdEmployees. Loading refreshes
' the search data view. Execute joins the selected primary keys into one string and passes it,
' with the current user key, to a single stored procedure. On success the form closes; on failure
' it stays open and shows the procedure's message.
Option Compare Text

Imports JalnoRen.Interfaces
Imports NortaNix

Public Class frmPrIncrementYearsOfService
    Private Sub frmPrIncrementYearsOfService_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(panInner)
        TopControl = grdEmployees
    End Sub

    Public Overrides Function FormCancelClosing() As Boolean
        ' Always returns False, whatever the form's state.
        Return False
    End Function

    ' Sub used when the Form does not use a Select Repeat structure that Reads to DataSets. 
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            ' Override of FormLoaded required when using the search to select information.
            dcMainDataControl.SearchDataViewRefresh()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            ' The loaded flag is recorded and the busy state cleared even when the refresh throws.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub

    ' Sub used when the Form does not use a Select Repeat structure that Reads to DataSets. 
    Protected Overrides Sub Execute()
        Try
            Try
                FormBusy(True, "Processing...")
                ' SelectedList collects the primary key values of rows whose Selected special
                ' column is set. An empty string means nothing is ticked, so the procedure is
                ' never called.
                Dim ReturnString As String = grdEmployees.SelectedList(SuGrid.SpecialColumnKeys.Selected.ToString, True, , grdEmployees.PrimaryKeyFieldName.ToString)
                If ReturnString = "" Then
                    MessageBox.Show("There are no employees selected", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                Dim Results As NortaNix.UpdateResults = BusLayer.ExecuteStoredProcedure(SU.Procedures.Update.sprIncrementYearsOfServiceUpdate.ToString, New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey), New SqlClient.SqlParameter("@EmployeeKeys", ReturnString))

                FormBusy(False, "")
                ' An ErrorNumber of zero is the only success case. Any other value leaves the form
                ' open and puts ResultMessage in the status message.
                If Results.ErrorNumber = 0 Then
                    StatusMessage("Update successful.")
                    MessageBox.Show("Update successful.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    FormClose() : Exit Sub
                End If
                StatusMessage("Error updating payroll.", , Results.ResultMessage)
            Catch ex As Exception
                LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
            End Try
        Finally
            ' The outer Finally clears the busy state on every exit path, including the early exit
            ' for an empty selection and an exception logged by the inner Catch.
            If FormIsBusy() Then FormBusy(False, "")
        End Try
    End Sub

End Class
