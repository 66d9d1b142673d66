' Edits the web link options, where each row of the WebLinks table holds one setting identified by
' its entry type. ScreenSaveEdit matches each row to its control and copies the entry value into
' the control when editing begins, or back into the row on save. Entering edit mode also sets
' which email fields can be edited and caches the room inventory status. The save path writes that
' status row. User-change handlers make the maintenance message required, toggle the email fields,
' offer to reset password dates and confirm closing room inventory. Option Compare Text makes the
' string comparisons here ignore case, including the Select Case on entry types and the
' empty-message test.
Option Compare Text

Imports JalnoRen.SasControls
Imports JalnoRen.Business
Imports NortaNix
Imports NortaNix.SU

<CLSCompliant(False)> _
Public Class frmSuWebLinkOptions

    ''' <summary>
    ''' Room inventory status key read when editing began; saving skips the status row when the
    ''' chosen key equals it, and the status handler reloads the editor when the user picks it
    ''' again. It stays 0 until the first edit.
    ''' </summary>
    Private _PrevStatus As Integer = 0
    ''' <summary>
    ''' Last task event key from the status row at edit time, passed to the count procedure when the
    ''' user chooses to close viewing.
    ''' </summary>
    Private _BatchKey As Integer = 0
#Region " Form Load "

	Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' Limits the main data load to the current system login through the @SystemLogin
		' parameter.
		Me.SelectParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@SystemLogin", SystemSettings.SystemLogin)}
		SetBusinessLayer(tcMain)
		dcMainDataControl.IdentityControl = Nothing
	End Sub

#End Region

#Region " Form Specific "

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            ' Reloading through DataFind is also how cancel and refresh discard unsaved edits; the
            ' Finally records the caller's flag even when the find throws.
            dcMainDataControl.DataFind()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
        End Try
    End Sub

    ''' <summary>
    ''' Copies every control value back into its WebLinks row and then updates the inventory status
    ''' row; failures are logged, not rethrown.
    ''' </summary>
    Protected Overrides Sub SaveAdditional(ByVal e As DataEventArgs)
        Try
            ScreenSaveEdit(True)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Order matters: EmailFieldsRequired reads chkAllowPasswordRetrieval.Checked, which only holds
    ''' the stored value after ScreenSaveEdit(False) has filled the controls.
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        Try
            ScreenSaveEdit(False)
            EmailFieldsRequired()
            MyBase.EditAdditional(e)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Cancelling reloads the data instead of calling the base cancel.
    ''' </summary>
    Protected Overrides Sub RecordCancel()
        Try
            FormLoadedDataView(True)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' One row per setting: a row whose entry type matches no case is left untouched, and a control
    ''' with no row is neither filled nor saved. For example, a row whose Wl_EntryType equals the
    ''' W2_Consent name exchanges its Wl_EntryValue with txtW2Consent. DataIsChanged is cleared at
    ''' the end so this copying does not count as a user change.
    ''' </summary>
    Private Sub ScreenSaveEdit(ByVal bolSave As Boolean)
        Try
            Dim WebLink As DataView = New DataView
            WebLink.Table = dcMainDataControl.EditDataSet.Tables(Tables.WebLinks.ToString)
            ' A DataView with the default row state filter skips deleted rows.
            For Each drvRow As DataRowView In WebLink
                Select Case drvRow.Item(Fields.Wl_EntryType.ToString).ToString
                    Case SystemFields.WL.Allow_Password_Retrival.ToString
                        chkAllowPasswordRetrieval.FieldSaveEdit(bolSave, Fields.Wl_EntryValue.ToString, drvRow)
                    Case SystemFields.WL.W2_Consent.ToString
                        txtW2Consent.FieldSaveEdit(bolSave, Fields.Wl_EntryValue.ToString, drvRow)
                    Case SystemFields.WL.Default_Receipt_Report.ToString
                        txtDefaultReceiptReport.FieldSaveEdit(bolSave, Fields.Wl_EntryValue.ToString, drvRow)
                    Case SystemFields.WL.System_Password_Days.ToString
                        txtPwdExpireDays.FieldSaveEdit(bolSave, Fields.Wl_EntryValue.ToString, drvRow)
                    Case SystemFields.WL.DisplayUnpostedLeaves.ToString
                        chkDisplayUnpostedLeaves.FieldSaveEdit(bolSave, Fields.Wl_EntryValue.ToString, drvRow)
                    Case SystemFields.WL.ExpenseSummaryDisplayFund.ToString
                        chkDisplayFundBal.FieldSaveEdit(bolSave, Fields.Wl_EntryValue.ToString, drvRow)
                    Case SystemFields.WL.ExpenseSummaryDisplayBudget.ToString
                        chkDisplayBudget.FieldSaveEdit(bolSave, Fields.Wl_EntryValue.ToString, drvRow)
                    Case SystemFields.WL.Login_UserName.ToString
                        txtUserName.FieldSaveEdit(bolSave, Fields.Wl_EntryValue.ToString, drvRow)
                    Case SystemFields.WL.Login_Password.ToString
                        txtPassword.FieldSaveEdit(bolSave, Fields.Wl_EntryValue.ToString, drvRow)
                    Case SystemFields.WL.From_Email_Address.ToString
                        txtFromEmail.FieldSaveEdit(bolSave, Fields.Wl_EntryValue.ToString, drvRow)
                    Case SystemFields.WL.From_Display_Name.ToString
                        txtFromDisplayName.FieldSaveEdit(bolSave, Fields.Wl_EntryValue.ToString, drvRow)
                    Case SystemFields.WL.Prevent_New_Web_Link_Logins.ToString
                        chkPreventLogins.FieldSaveEdit(bolSave, Fields.Wl_EntryValue.ToString, drvRow)
                    Case SystemFields.WL.Disconnect_Web_Link_Logins.ToString
                        chkDisconnectLogins.FieldSaveEdit(bolSave, Fields.Wl_EntryValue.ToString, drvRow)
                    Case SystemFields.WL.Number_of_Payroll_Years_to_Display.ToString
                        txtPayrollYears.FieldSaveEdit(bolSave, Fields.Wl_EntryValue.ToString, drvRow)
                    Case SystemFields.WL.Inactivity_Timeout_Minutes.ToString
                        txtInactivity.FieldSaveEdit(bolSave, Fields.Wl_EntryValue.ToString, drvRow)
                    Case SystemFields.WL.Lockout_IP_Address_After.ToString
                        txtLockout.FieldSaveEdit(bolSave, Fields.Wl_EntryValue.ToString, drvRow)
                    Case SystemFields.WL.Invalid_Login_Attempts_in_Minutes.ToString
                        txtInvalidAttempts.FieldSaveEdit(bolSave, Fields.Wl_EntryValue.ToString, drvRow)
                    Case SystemFields.WL.Informational_Message_to_Display.ToString
                        txtInfoMsg.FieldSaveEdit(bolSave, Fields.Wl_EntryValue.ToString, drvRow)
                    Case SystemFields.WL.Maintenance_Message_to_Display.ToString
                        txtMaintMsg.FieldSaveEdit(bolSave, Fields.Wl_EntryValue.ToString, drvRow)
                End Select
            Next
            WebLink.Dispose()
            ' The inventory status is handled after the setting rows in both directions, so
            ' _PrevStatus and _BatchKey are set whenever editing begins.
            RoomInventoryStatusSaveEdit(bolSave)
            dcMainDataControl.DataIsChanged = False
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            Select Case e.Tool.Key
                Case frmMaint.Tools.Refresh.ToString
                    ' The view is reloaded only when MaintSave returns something other than Yes.
                    If MaintSave(True, False, False) <> System.Windows.Forms.DialogResult.Yes Then
                        FormLoadedDataView(True)
                    End If
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub LoginsCheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkDisconnectLogins.CheckStateChangedByUser, chkPreventLogins.CheckStateChangedByUser
        MaintenanceMessageRequired()
    End Sub

    ''' <summary>
    ''' If either login checkbox is checked, the maintenance message becomes required. An empty
    ''' message that still reports valid has Valid set explicitly. With both checkboxes clear, the
    ''' requirement is dropped and any invalid state is reset to NotRequired. Within this class, it
    ''' is called only from the login checkbox handler.
    ''' </summary>
    Private Sub MaintenanceMessageRequired()
        Try
            If chkPreventLogins.Checked Or chkDisconnectLogins.Checked Then
                txtMaintMsg.Required = True
                If txtMaintMsg.TextBoxText = "" And txtMaintMsg.IsValid Then
                    txtMaintMsg.ValidCode = ValidationCodes.Valid
                End If
            Else
                txtMaintMsg.Required = False
                If Not txtMaintMsg.IsValid Then
                    txtMaintMsg.ValidationChange("", ValidationCodes.NotRequired)
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub txtPwdExpireDays_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) _
          Handles txtPwdExpireDays.TextBoxValidated
        ' A Static local in an instance method lives for the life of this form. It is set True
        ' only after a successful reset, and from then on this handler never prompts again on this
        ' form.
        Static bolRunning As Boolean
        Try
            If Not bolRunning Then
                ' The prompt appears only when the entered days differ from the stored system
                ' value. For example, with 90 stored, entering 60 prompts and entering 90 does
                ' nothing.
                If txtPwdExpireDays.TextBoxValue <> EVDEREL.EVDERELNumbers.DecimalValue(BusLayer.SystemDataRead(SystemFields.SU.Days_for_Password_Expiration.ToString, LookUpValues.Modules.SUSystem)) Then
                    If MessageBox.Show("Reset all password last change dates to today?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                        FormBusy(True, "Processing...")
                        Dim erResults As UpdateResults = BusLayer.ExecuteStoredProcedure( _
                                Procedures.Process.SystemResetPasswords.ToString, _
                                New System.Data.SqlClient.SqlParameter() _
                                {New System.Data.SqlClient.SqlParameter("@CurrentUserKey", _
                                SystemSettings.CurrentUserKey)})
                        FormBusy(False)
                        ' ErrorNumber 0 is treated as success; otherwise the procedure's
                        ' ResultMessage is shown with the status message.
                        If erResults.ErrorNumber = 0 Then
                            bolRunning = True
                            StatusMessage("Dates are updated.")
                        Else
                            StatusMessage("Error updating dates.", True, erResults.ResultMessage)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            StatusMessage("Error updating dates.", True, ex.Message)
        Finally
            ' Clears the busy state if the stored procedure call throws after FormBusy(True).
            ' Exceptions here are logged and reported in the status message.
            If FormIsBusy Then
                FormBusy(False)
            End If
        End Try
    End Sub

    Protected Overrides Sub PrintGrid()
        ' Prints the lockout grid and then the web users grid.
        PrintGrid(New SuGrid() {grdLockout, grdWebUsers})
    End Sub
#End Region

#Region " Additional Changes "

    Private Sub chkAllowPasswordRetrieval_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkAllowPasswordRetrieval.CheckStateChangedByUser
        EmailFieldsRequired()
    End Sub

    ''' <summary>
    ''' When checked, all four fields become editable. The display name and address pass True as the
    ''' second argument, and user name and password pass False. When unchecked, all four get False,
    ''' False, True. The test button follows the checkbox.
    ''' </summary>
    Private Sub EmailFieldsRequired()
        If chkAllowPasswordRetrieval.Checked Then
            ControlEditable(txtFromDisplayName, True, True, False)
            ControlEditable(txtFromEmail, True, True, False)
            ControlEditable(txtUserName, True, False, False)
            ControlEditable(txtPassword, True, False, False)
            btnTest.Enabled = True
        Else
            ControlEditable(txtFromDisplayName, False, False, True)
            ControlEditable(txtFromEmail, False, False, True)
            ControlEditable(txtUserName, False, False, True)
            ControlEditable(txtPassword, False, False, True)
            btnTest.Enabled = False
        End If
    End Sub

    Private Sub btnTest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTest.Click
        ' And does not short-circuit, so both controls are validated and show their state; the
        ' test mail is sent only when both pass. User name and password are sent as typed, even if
        ' empty.
        If txtFromEmail.ValidateControl And txtFromDisplayName.ValidateControl Then
            If Not CType(BusLayer, SasBusiness).SendTestEmail(txtFromEmail.TextBoxText, txtFromDisplayName.TextBoxText, _
                    txtUserName.TextBoxText, txtPassword.TextBoxText, "Password retrieval email test.") Then
                ' Shown whenever SendTestEmail returns False.
                MessageBox.Show("Contact the Business Office to check the Activity Log because there were email notifications not sent.", _
                SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    ''' <summary>
    ''' On save, nothing is written when no status is chosen (DBNull) or the status is unchanged
    ''' from _PrevStatus. Otherwise the first row of the status table is created if missing and
    ''' overwritten. On edit, the previous status and batch key are cached, the two controls are
    ''' filled from row 0, and the lookup choices are filtered.
    ''' </summary>
    Private Sub RoomInventoryStatusSaveEdit(ByVal bolSave As Boolean)
        Try
            If bolSave Then
                If txtWebLinkRoomInventoryStatus.PrimaryKeyValue Is System.DBNull.Value OrElse _
                        EVDEREL.EVDERELNumbers.IntegerValue(txtWebLinkRoomInventoryStatus.PrimaryKeyValue) = _PrevStatus Then
                    Exit Sub
                End If
                Dim DT As System.Data.DataTable = dcMainDataControl.EditDataSet.Tables(Tables.WebInventoryStatus.ToString)
                Dim DR As System.Data.DataRow
                ' Only the first row is ever read or written.
                If DT.Rows.Count = 0 Then
                    DR = DT.NewRow
                    DT.Rows.Add(DR)
                Else
                    DR = DT.Rows(0)
                End If
                DR(Fields.WL_RmInventoryStatus.ToString) = txtWebLinkRoomInventoryStatus.PrimaryKeyValue
                ' Opening for viewing starts fresh. The task event key is cleared, the event time
                ' takes the date to view, and the deleted and modify-date columns, including their
                ' FAB_ prefixed copies, are set to null.
                If EVDEREL.EVDERELNumbers.IntegerValue(txtWebLinkRoomInventoryStatus.PrimaryKeyValue) = LookUpValues.WebLinkRoomInventoryStatus.OpenForViewing Then
                    DR(Fields.WL_LastTaskEventKey.ToString) = System.DBNull.Value
                    DR(Fields.WL_LastTaskEventTime.ToString) = txtDateToView.DateValue
                    DR(Fields.FXD_RowDeleted.ToString) = System.DBNull.Value
                    DR(Fields.FXD_RowModifyDate.ToString) = System.DBNull.Value
                    DR.Item("FAB_" & Fields.FXD_RowDeleted.ToString) = System.DBNull.Value
                    DR.Item("FAB_" & Fields.FXD_RowModifyDate.ToString) = System.DBNull.Value
                End If
                ' Only drops the local reference; the row stays in the edit data set.
                DT = Nothing
            Else
                _PrevStatus = EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataSet, Tables.WebInventoryStatus.ToString, Fields.WL_RmInventoryStatus.ToString)
                _BatchKey = EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataSet, Tables.WebInventoryStatus.ToString, Fields.WL_LastTaskEventKey.ToString)
                txtDateToView.TabStop = True
                ' No status row yet, so the status is optional and only Open for Viewing can be
                ' picked.
                If dcMainDataControl.EditDataSet.Tables(Tables.WebInventoryStatus.ToString).Rows.Count = 0 Then
                    txtWebLinkRoomInventoryStatus.Required = False
                    txtWebLinkRoomInventoryStatus.SearchDataView.RowFilter = Fields.LIT_LookUp_Description.ToString & "='Open for Viewing'"
                Else
                    txtWebLinkRoomInventoryStatus.Required = True
                    txtWebLinkRoomInventoryStatus.NewData( _
                        Nothing, _
                        dcMainDataControl.EditDataSet.Tables(Tables.WebInventoryStatus.ToString).Rows(0).Item(Fields.WL_RmInventoryStatus.ToString), _
                        ValidationCodes.Notvalidated)
                    txtDateToView.NewData( _
                        dcMainDataControl.EditDataSet.Tables(Tables.WebInventoryStatus.ToString).Rows(0).Item(Fields.WL_LastTaskEventTime.ToString), _
                        ValidationCodes.Notvalidated)
                    ' The choices depend on the previous status. Open allows anything but Reopen,
                    ' Reopen allows anything but Open, Close allows all, and any other value
                    ' allows only Open.
                    Select Case _PrevStatus
                        Case LookUpValues.WebLinkRoomInventoryStatus.OpenForViewing
                            txtWebLinkRoomInventoryStatus.SearchDataView.RowFilter = Fields.LIT_LookUp_Description.ToString & "<>'Reopen for Viewing'"
                        Case LookUpValues.WebLinkRoomInventoryStatus.ReOpenForViewing
                            txtWebLinkRoomInventoryStatus.SearchDataView.RowFilter = Fields.LIT_LookUp_Description.ToString & "<>'Open for Viewing'"
                        Case LookUpValues.WebLinkRoomInventoryStatus.CloseForViewing
                            txtWebLinkRoomInventoryStatus.SearchDataView.RowFilter = ""
                        Case Else
                            txtWebLinkRoomInventoryStatus.SearchDataView.RowFilter = Fields.LIT_LookUp_Description.ToString & "='Open for Viewing'"
                    End Select
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txtWebLinkRoomInventoryStatus_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) _
            Handles txtWebLinkRoomInventoryStatus.TextBoxValidated
        ' Keeps this handler from running again while it is still running, such as when it reloads
        ' this control's own value through RoomInventoryStatusSaveEdit(False); the flag is cleared
        ' in Finally.
        Static bolRunning As Boolean
        If bolRunning Then Exit Sub
		Try
			Dim drResults As System.Data.DataRow
            bolRunning = True
            ' The _PrevStatus case is tested first. If the previous status was OpenForViewing and
            ' is chosen again, the editor is reloaded and the date is not reset to today.
            Select Case EVDEREL.EVDERELNumbers.IntegerValue(txtWebLinkRoomInventoryStatus.PrimaryKeyValue)
                Case _PrevStatus
                    RoomInventoryStatusSaveEdit(False)
                Case LookUpValues.WebLinkRoomInventoryStatus.OpenForViewing
                    ' A newly chosen Open for Viewing starts with today's date.
                    txtDateToView.NewData(Date.Today, SasControls.ValidationCodes.NotRequired)
                Case LookUpValues.WebLinkRoomInventoryStatus.CloseForViewing
                    ' Counts for the cached batch key. A count above 0 means some users have not
                    ' finished, and choosing Cancel reloads the previous status through the edit
                    ' path.
                    drResults = BusLayer.GetDataRow( _
                            Procedures.Count.WebLinkRoomInventoryStatus.ToString, _
                            "@LastRoomInventoryBatchKey", _BatchKey)
                    If EVDEREL.EVDERELNumbers.IntegerValue(drResults, 0) > 0 Then
                        If MessageBox.Show("All users have not completed their room inventory. Close anyway?", _
                                SystemSettings.ApplicationTitle, MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
                            RoomInventoryStatusSaveEdit(False)
                            Exit Select
                        End If
                    End If
            End Select
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		Finally
            bolRunning = False
		End Try
	End Sub

#End Region
End Class
