' Moves a selected group of employees to one checking account. After loading, the employee grid is
' filled from a search procedure. Execute validates the account, makes sure some employees are
' selected and asks the user to confirm. It then runs the change procedure with the selected keys
' and the current user, reloads the grid and reports the result. Option Compare Text makes the
' string comparisons in this file case-insensitive.
Option Compare Text

Imports JalnoRen.Interfaces

Public Class frmPrChangeCheckingAccount

    Private Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' Returns early in the designer so that SetBusinessLayer runs only at runtime.
        If Me.DesignMode Then
            Return
        End If

        Me.SetBusinessLayer(Me.splMain)

    End Sub

    Public Overloads Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Load errors are logged, not rethrown. The Finally block records the load flag and clears the
    ''' busy state even if the grid fails to load.
    ''' </summary>
    Protected Overloads Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

        Try

            'Load grids
            'Employee Selection
            Me.grdEmployeeSelection.DataView = Me.BusLayer.GetDataView(Procedures.vPrEmployeesSearchForChangeCheckingAccount.ToString, "@CheckingAccount", CType(True, Object))

        Catch ex As Exception

            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        Finally

            Me.bolFormDataIsLoaded = FormDataIsLoaded
            Me.FormBusy(False, "")

        End Try

    End Sub

    Protected Overloads Overrides Sub Execute()

        Try

            Dim strEmployeeKeys As String

            Dim udrResults As UpdateResults

            'Build the list of Employees and error check
            strEmployeeKeys = Me.grdEmployeeSelection.SelectedList

            'Validate the controls
            If Not Me.txtCheckingAccountKey.ValidateControl Then
                ' Validation of the account comes before the selection check, so an invalid
                ' account is reported first and nothing is prompted or executed.
                Me.StatusMessage("Data failed validation.", True)
                Exit Sub
            End If

            'Be sure the EmployeeList is not empty
            If strEmployeeKeys = "" Then
                ' An empty key string means nothing to process, so it stops before the
                ' confirmation prompt.
                Me.StatusMessage("There are no employees selected.", True)
                Exit Sub

            End If

            'make sure the user wants to change these checking accounts
            If MessageBox.Show("Do you want to change these employees to checking account " & Me.txtCheckingAccountKey.TextBoxText & "?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                'Show processing message
                Me.FormBusy(True, "Processing...")

                'Call the process which changes the employees' checking account
                udrResults = Me.BusLayer.ExecuteStoredProcedure(Procedures.vPrEmployeesChangeCheckingAccount.ToString, New SqlClient.SqlParameter("@" & Fields.CheckingAccountKey.ToString, Me.txtCheckingAccountKey.PrimaryKeyValue), New SqlClient.SqlParameter("@EmployeeKeys", CType(strEmployeeKeys, Object)), New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))

                'Reload the grids
                Me.grdEmployeeSelection.DataView = Me.BusLayer.GetDataView(Procedures.vPrEmployeesSearchForChangeCheckingAccount.ToString, "@CheckingAccount", CType(True, Object))

                ' The busy state is cleared before the status message, so the result appears once
                ' processing has ended.
                Me.FormBusy(False)
                ' An ErrorNumber of zero is treated as success. Any other value shows the
                ' procedure's ResultMessage as detail.
                If udrResults.ErrorNumber = 0 Then
                    Me.StatusMessage("Checking accounts are updated.")
                Else
                    Me.StatusMessage("Error updating checking accounts.", True, udrResults.ResultMessage)

                End If

            End If

        Catch ex As Exception

            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        Finally

            ' This covers an exception thrown after FormBusy(True), for example during the
            ' procedure call or the grid reload, so the form does not stay busy.
            If Me.FormIsBusy Then
                Me.FormBusy(False)
            End If

        End Try

    End Sub

End Class
