' Windows form that posts one withdrawal from a sick bank for an employee as a transaction in a
' batch the user picks. Validating the sick bank key loads the bank row into drSickBanks and its
' pay code list. Once both sick bank and employee are valid, the form fills the deposits grid and
' checks leave assignment. Execute repeats the field, leave and lower-limit checks, asks for a
' batch and a confirmation, then calls the transactions insert procedure with the units negated.
' MaintSave always returns No, so Execute is the only path that writes.
#Region " Imports "
Imports JalnoRen.SasControls
Imports SasBaseClasses
Imports NortaNix
Imports NortaNix.SU
Imports EVDEREL
Imports JalnoRen.Interfaces
Imports JalnoRen.Business
Imports System.Data.SqlClient
#End Region 'Imports

<CLSCompliant(False)> _
Public Class frmHrSickBankWithdrawals

#Region " Form Variables "

    ''' <summary>
    ''' Row of the selected sick bank, or Nothing when the key is not valid search data;
    ''' NewBalanceValidate reads its limit and earned units, and ValidateEmployeeLeave reads its
    ''' leave category.
    ''' </summary>
    Private drSickBanks As DataRow

#End Region 'Form Variables

#Region " Form Interface Elements "

#Region " Initialization "

    ''' <summary>
    ''' Both pay code searches use the same procedure, and the withdrawal date defaults to today in
    ''' MM/dd/yyyy form.
    ''' </summary>
    Private Sub frmHrSickBanks_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetBusinessLayer(Me.panInner)
        Me.txtPayCodeKey.ProcedureSearch = SU.Procedures.Search.PayCodesSelect
        Me.txtPayCodeKey.ProcedureComboSearch = SU.Procedures.Search.PayCodesSelect
        Me.txtWithdrawalDate.DefaultText = DateTime.Today.ToString("MM/dd/yyyy")
    End Sub

#End Region 'Initialization

#End Region 'Form Interface Elements

#Region " New / Save "

    ''' <summary>
    ''' The grid shows deposits for the previous employee and sick bank pair, so it is hidden until
    ''' ShowEmployeeGrid fills it again.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)
        Me.grdDeposits.Visible = False
    End Sub

#End Region 'New / Save

#Region " Save Changes - Post Withdrawals "

    ''' <summary>
    ''' Cancel resets the form to a blank record, and Execute reuses this after a post succeeds.
    ''' </summary>
    Protected Overrides Sub ProcessCancel()
        Me.dcMainDataControl.DataNew()
    End Sub

    Protected Overrides Sub Execute()
        Try
            If Me.dcMainDataControl.DataValidate() Then
                ' The leave check runs before the balance check, and OrElse skips the balance
                ' check when the leave check fails.
                If Not Me.ValidateEmployeeLeave() OrElse Not Me.NewBalanceValidate() Then Exit Sub

                Me.FormBusy(True, "Posting sick bank withdrawals...")

                ' The batch dialog is modal and gets this form's permission; if it returns no
                ' selected row, the Else branch only clears the busy state.
                Dim frmHrBa As New frmHrBatches
                frmHrBa.FormPermission = Me.FormPermission()
                frmHrBa.ShowDialog(Me)
                Me.BatchDataRow = frmHrBa.SelectedDataRow

                Dim resPost As UpdateResults
                ' Both a selected batch and a Yes answer are needed before anything is posted.
                If Not Me.BatchDataRow Is Nothing AndAlso MessageBox.Show("Do you want to post withdrawals?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Me.BatchKey = CType(Me.BatchDataRow(Fields.BatchKey.ToString), Integer)

                    ' Units are negated, so a withdrawal of 8 units is sent as -8; effective and
                    ' start date are both the withdrawal date, and the entry is marked approved
                    ' but not applied now.
                    Dim sqlParams() As SqlClient.SqlParameter = _
                         {New SqlClient.SqlParameter("@" & SU.Fields.EmployeeKey.ToString, Me.txtEmployeeKey.PrimaryKeyValue), _
                          New SqlClient.SqlParameter("@" & SU.Fields.PayCodeKey.ToString, Me.txtPayCodeKey.PrimaryKeyValue), _
                          New SqlClient.SqlParameter("@" & SU.Fields.UnitsUsed.ToString, -Me.txtNumberOfUnits.TextBoxValue), _
                          New SqlClient.SqlParameter("@" & SU.Fields.BatchKey.ToString, Me.BatchKey), _
                          New SqlClient.SqlParameter("@" & SU.Fields.ApplyNow.ToString, False), _
                          New SqlClient.SqlParameter("@" & SU.Fields.EffectiveDate.ToString, Me.txtWithdrawalDate.DateValue), _
                          New SqlClient.SqlParameter("@" & SU.Fields.StartDate.ToString, Me.txtWithdrawalDate.DateValue), _
                          New SqlClient.SqlParameter("@" & SU.Fields.SickBankKey.ToString, Me.txtSickBankKey.PrimaryKeyValue), _
                          New SqlClient.SqlParameter("@" & SU.Fields.ApprovedSw.ToString, True), _
                          New SqlClient.SqlParameter("@" & SU.Fields.Comments.ToString, Me.txtWithdrawalDescription.TextBoxText), _
                          New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}

                    resPost = Me.BusLayer.ExecuteStoredProcedure(SU.Procedures.Insert.TransactionsMaint.ToString, sqlParams)
                    Me.FormBusy(False)

                    ' The form is cleared only when ErrorNumber is 0, so after an error the
                    ' entries stay for another try; SaveDone then shows the matching message.
                    If resPost.ErrorNumber = 0 Then Me.ProcessCancel()

                    Me.SaveDone(resPost, "Withdrawals posted successfully.", "Error posting withdrawals.")

                Else
                    Me.FormBusy(False, "")
                End If
            End If

        Catch ex As Exception
            ' Exceptions are logged and the busy state is cleared, but nothing is rethrown to the
            ' caller.
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            Me.FormBusy(False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returning No makes the standard save path a no-op for this form.
    ''' </summary>
    Protected Overrides Function MaintSave(ByVal bolAsk As Boolean, ByVal CancelChangesOnNo As Boolean, ByVal Clear As Boolean) As DialogResult
        Return DialogResult.No
    End Function

#End Region 'Save Changes - Post Withdrawals

#Region " Field Validation "

#Region " Sick Bank Key "

    Private Sub txtSickBankKey_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtSickBankKey.TextBoxValidated
        ' The same SickBanksSelect result becomes the pay code search list; when it holds exactly
        ' one row, that pay code is filled in automatically.
        If e.ValidateCode = ValidationCodes.ValidSearchData Then
            'Setting Pay Code
            Dim dvPayCodes As DataView = Me.BusLayer.GetDataView(Procedures.Search.SickBanksSelect.ToString, "@" & Fields.SickBankKey.ToString, Me.txtSickBankKey.PrimaryKeyValue)
            Me.txtPayCodeKey.SearchDataView = dvPayCodes
            If dvPayCodes.Count = 1 Then Me.txtPayCodeKey.PrimaryKeyValue = dvPayCodes(0)(Fields.PayCodeKey.ToString)

            Dim sqlParams() As SqlParameter = _
                                 {New SqlParameter("@Key", Me.txtSickBankKey.PrimaryKeyValue), _
                                  New SqlParameter("@ID", DBNull.Value)}

            ' The bank is looked up by key, with the ID parameter passed as DBNull.
            Me.drSickBanks = Me.BusLayer.GetDataRow(Procedures.Select.SickBanks.ToString, sqlParams)

            If Not Me.drSickBanks Is Nothing Then Me.ShowEmployeeGrid()

        Else
            Me.grdDeposits.Visible = False
            Me.drSickBanks = Nothing
        End If

        ' Runs on both branches, so the units box and the limit warning follow the current sick
        ' bank.
        Me.txtNumberOfUnits.ValidationInformation = Me.drSickBanks
        Me.NewBalanceValidate()
    End Sub

#End Region 'Sick Bank Key

#Region " Employee Key "

    Private Sub txtEmployeeKey_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtEmployeeKey.TextBoxValidated
        Me.ShowEmployeeGrid()
    End Sub

    Private Sub ShowEmployeeGrid()
        Try
            ' The deposits grid is loaded only when both the employee and the sick bank are valid
            ' search data.
            If Me.txtEmployeeKey.ValidCode = ValidationCodes.ValidSearchData And Me.txtSickBankKey.ValidCode = ValidationCodes.ValidSearchData Then
                Dim sqlParams() As SqlClient.SqlParameter = _
                    {New SqlClient.SqlParameter("@SickBankKey", Me.txtSickBankKey.PrimaryKeyValue), _
                     New SqlClient.SqlParameter("@EmployeeKey", Me.txtEmployeeKey.PrimaryKeyValue)}

                grdDeposits.DataView = Me.BusLayer.GetDataView(Procedures.[Select].SickBankDepositsSelect.ToString, sqlParams)

                Me.grdDeposits.Visible = True

                ' The leave check needs the withdrawal date as a parameter, so it is skipped until
                ' the date is valid.
                If Me.txtWithdrawalDate.ValidCode = ValidationCodes.ValidSearchData Then
                    Me.ValidateEmployeeLeave()
                End If
            End If
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Runs the AssignedSickBank lookup twice and returns True only if both lookups pass. Any
    ''' exception is logged and returns False, which blocks Execute.
    ''' </summary>
    Private Function ValidateEmployeeLeave() As Boolean
        Try
            Dim sqlParams() As SqlParameter = _
                 {New SqlParameter("@" & Fields.EmployeeKey.ToString, Me.txtEmployeeKey.PrimaryKeyValue), _
                  New SqlParameter("@" & Fields.SickBankKey.ToString, Me.txtSickBankKey.PrimaryKeyValue), _
                  New SqlParameter("@" & Fields.EffectiveDate.ToString, Me.txtWithdrawalDate.DateValue)}

            'Checking that employee has this sick bank for the withdrawal date
            If Not EvderelMisc.ToBoolean(Me.BusLayer.ExecuteScalar(Procedures.LookUp.AssignedSickBank.ToString, sqlParams)) Then
                Me.txtSickBankKey.ValidationMessageError = "Employee does not have this sick bank for this date"
                Return False
            End If

            'Checking that employee has leave assigned with the same category type as the sick bank
            sqlParams(1).Value = Me.drSickBanks(Fields.LeaveCategoryTypeKey.ToString)
            ' The second call reuses the array and puts the bank's LeaveCategoryTypeKey in the
            ' second parameter, which is still named for the sick bank key.
            If Not EvderelMisc.ToBoolean(Me.BusLayer.ExecuteScalar(Procedures.LookUp.AssignedSickBank.ToString, sqlParams)) Then
                Me.txtSickBankKey.ValidationMessageError = "Employee does not have the related leave for this sick bank for date"
                Return False
            End If

            'Clearing Validation Error for Leave
            If Me.txtSickBankKey.ValidationMessageError.StartsWith("Employee does not have") Then
                ' Only messages this method set, which start with "Employee does not have", are
                ' cleared, so other validation errors on the field remain.
                Me.txtSickBankKey.ValidationMessageError = ""
            End If

            Return True

        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            Return False
        End Try
    End Function
#End Region 'Employee Key

#Region " Withdrawal Date "

    Private Sub txtWithdrawalDate_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtWithdrawalDate.TextBoxValidated
        If Me.txtWithdrawalDate.ValidCode = ValidationCodes.ValidSearchData Then
            Me.ValidateEmployeeLeave()
        End If
    End Sub

#End Region 'Withdrawal Date

#Region " Number of Units "

    Private Sub txtNumberOfUnits_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtNumberOfUnits.TextBoxValidated
        Me.NewBalanceValidate()
    End Sub

    ''' <summary>
    ''' New balance is the bank's UnitsEarnedToDate plus the employee bank's OpeningBalance minus
    ''' the requested units. For example, with 100 earned, 20 opening and 90 requested, the balance
    ''' is 30; with a lower limit of 40 this sets a warning and returns False. A limit of 0 or less
    ''' turns the check off.
    ''' </summary>
    Private Function NewBalanceValidate() As Boolean
        Dim drEmployeeSickBank As DataRow = BusLayer.GetDataRow(Procedures.[Select].EmployeeSickBanksSelect.ToString, "@SickBankKey", Me.txtSickBankKey.PrimaryKeyValue)


        Dim dclowerRangeValue As Decimal = EvderelNumbers.DecimalValue(drSickBanks, Fields.LowerLimit.ToString)
        Dim dcNewBalance As Decimal = EvderelNumbers.DecimalValue(Me.drSickBanks, Fields.UnitsEarnedToDate.ToString) _
                                    + EvderelNumbers.DecimalValue(drEmployeeSickBank, Fields.OpeningBalance.ToString) _
                                    - Me.txtNumberOfUnits.TextBoxValue

        If dclowerRangeValue > 0 And dcNewBalance < dclowerRangeValue Then
            Me.txtNumberOfUnits.ValidationChange("Sick bank lower limit exceeded.", "", ValidationCodes.WarningInformation)
            Return False
        Else
            ' Only this method's own "Sick bank" warning is reset to valid, so unrelated warnings
            ' on the units box stay.
            If Me.txtNumberOfUnits.ValidCode = ValidationCodes.WarningInformation And Me.txtNumberOfUnits.ValidationMessageError.StartsWith("Sick bank") Then Me.txtNumberOfUnits.ValidationChange("", "", ValidationCodes.ValidSearchData)
        End If
        Return True
    End Function

#End Region 'Number of Units

#End Region 'Field Validation

End Class
