' Converts IDs for the record kinds the user ticks by running a stored procedure. When data
' finishes loading, FormLoadedDataView pre-ticks the box that matches the calling form. Execute
' then validates the form, asks for confirmation and builds ten parameters from the checkboxes,
' the three digit counts and the current user key. It runs the Process procedure through mBusLayer
' and closes the form on success. Option Compare Text makes this file's string comparisons ignore
' case, including the owner-name match.
Option Compare Text

<System.CLSCompliant(False)> _
Public Class frmSuConvertID

#Region "Startup"
    Private Sub frmSuConvertID_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    MyBase.Load
        Try

            'Set this form's top control.
            TopControl = chkVendors

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region "Form Control Logic"

    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function

#End Region

#Region "Processing"

    Protected Overrides Sub Execute()

        Dim sqlArguments() As SqlClient.SqlParameter
        Dim result As NortaNix.UpdateResults

        Try

            'Validate.
            If Not ValidateControls() Then Exit Sub

            'Confirm
            If MessageBox.Show("Do you want to convert these IDs?", _
            NortaNix.SystemSettings.ApplicationTitle, _
            MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No _
            Then Exit Sub

            'Let the user know something is happening.
            FormBusy(True, "Executing...")

            'Set the arguments for the stored procedure.
            sqlArguments = New SqlClient.SqlParameter(9) {}
            ' Parameters bind by name, so each name must match the procedure's own parameter name.
            ' Their order in the array does not matter.
            sqlArguments(0) = New SqlClient.SqlParameter("@Vendor", chkVendors.Checked)
            sqlArguments(1) = New SqlClient.SqlParameter("@Employee", chkEmployees.Checked)
            sqlArguments(2) = New SqlClient.SqlParameter("@Payee", chkPayees.Checked)
            sqlArguments(3) = New SqlClient.SqlParameter("@ShipToAddresses", chkShipTo.Checked)
            sqlArguments(4) = New SqlClient.SqlParameter("@ReceivedFrom", chkReceivedFrom.Checked)
            sqlArguments(5) = New SqlClient.SqlParameter("@EmployerHistory", chkEmployerHistory.Checked)
            ' Convert.ToInt16 throws on text that is not a number or is out of Int16 range. The
            ' Catch logs it, and the Finally clears the busy state.
            sqlArguments(6) = New SqlClient.SqlParameter("@LastNameDigits", Convert.ToInt16(txtLast.TextBoxValue))
            sqlArguments(7) = New SqlClient.SqlParameter("@FirstNameDigits", Convert.ToInt16(txtFirst.TextBoxValue))
            sqlArguments(8) = New SqlClient.SqlParameter("@LegalBusinessNameDigits", Convert.ToInt16(txtLegal.TextBoxValue))
            sqlArguments(9) = New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)

            'Execute the store procedure asynchronously.
            result = mBusLayer.AsyncExecuteStoredProcedure(NameOf(NortaNix.SU.Procedures.Process), sqlArguments)

            ' Only a zero error number counts as success. Any other value keeps the form open so
            ' the user can change the choices and retry.
            If result.ErrorNumber = 0 Then

                'Hide the controls and tell the user the procedure completed.
                FormBusy(False, "IDs have been successfully converted.", True)
                Me.Close()

            Else
                FormBusy(False)
                StatusMessage("Convert IDs Failed", True, result.ResultMessage)
            End If

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Clears the busy state only if it is still set. That happens after an exception,
            ' because the success and failure branches already clear it themselves.
            If FormIsBusy Then FormBusy(False)
        End Try

    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

        Try

            ' Compares the owner's name with enum member names, ignoring case. Two owners share
            ' the employees box, and an unmatched owner leaves every box unticked.
            Select Case Owner.Name

                'Check the appropriate box depending on the screen from which this form is called.
                Case NortaNix.SU.Forms.frmApVendors.ToString
                    chkVendors.Checked = True
                Case NortaNix.SU.Forms.frmApShipTo.ToString
                    chkShipTo.Checked = True
                Case NortaNix.SU.Forms.frmGlReceivedFrom.ToString
                    chkReceivedFrom.Checked = True
                Case NortaNix.SU.Forms.frmPrEmployees.ToString, NortaNix.SU.Forms.EmployeeExtraction.ToString
                    chkEmployees.Checked = True
                Case NortaNix.SU.Forms.frmPrPayees.ToString
                    chkPayees.Checked = True
                Case NortaNix.SU.Forms.frmHrEmployerHistory.ToString
                    chkEmployerHistory.Checked = True
            End Select

        Catch eX As Exception
            LogError(eX, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Runs in Finally, so the loaded flag is recorded and the status cleared even if the
            ' owner check throws.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub

    Private Function ValidateControls() As Boolean

        ' Starts True, and each failed check sets it False without exiting. All checks still run,
        ' so every error shows at once.
        Dim bolFine As Boolean = True

        Try
            ' Or evaluates every operand. At least one kind must be ticked, and when one is, the
            ' error is reset so any earlier message clears.
            If chkVendors.Checked Or chkEmployees.Checked Or chkPayees.Checked Or _
            chkShipTo.Checked Or chkReceivedFrom.Checked Or _
            chkEmployerHistory.Checked Then
                epChangeWhat.SetError(grpChange, "")
            Else
                epChangeWhat.SetError(grpChange, "Nothing selected.")
                bolFine = False
            End If

            ' Or runs all three validations, so each box shows its own error. The combined-length
            ' check runs only when all three pass.
            If Not txtFirst.ValidateControl(SasControls.ValidationCodes.None) Or Not txtLast.ValidateControl Or Not txtLegal.ValidateControl Then

                bolFine = False

            ElseIf (txtFirst.TextBoxValue + txtLast.TextBoxValue) > 10 Then

                ' The combined-length error is attached to txtFirst only, though it concerns both
                ' boxes.
                txtFirst.ValidationChange("Combined length cannot be greated than 10.", "", SasControls.ValidationCodes.LengthInvalid)
                bolFine = False

            End If

        Catch eX As Exception
            LogError(eX, Reflection.MethodBase.GetCurrentMethod.Name, "")
            ' An exception counts as a failure, so Execute stops before confirming.
            bolFine = False
        Finally
            ' Assigning the function name in Finally returns bolFine on every path.
            ValidateControls = bolFine
        End Try

    End Function

#End Region

End Class
