' Runs a scheduled database backup and handles this menu form's option hooks. On each tick,
' BackupTimer_Tick compares the cached backup time with the clock and starts a background thread
' running ExecuteBackup. ExecuteBackup asks TimeToBackup whether a regular or delayed backup is
' due, stamps the check time, runs the backup and an integrity check, logs and emails the results,
' and records when the last backup finished. The _BackupTime field is shared by the timer,
' TimeToBackup and that thread, and clearing it makes later ticks do nothing. The remaining
' overrides set module visibility, open child menus or maintenance forms, switch users and launch
' an external database utility.
Option Compare Text

Imports System.Data.SqlClient
Imports JalnoRen.Business
Imports System.Text
Imports System.IO
Imports System.Threading

Partial Public Class frmSuMasterMenu
    Inherits frmMenuParent

    ''' <summary>
    ''' Returns "Scheduled Backup", "Delayed Scheduled Backup" or "" when nothing is due or an error
    ''' occurs. It also hands back the last-check row through drSys, so ExecuteBackup can update
    ''' that row with its pointer and version.
    ''' </summary>
    Private Function TimeToBackup(ByRef drSys As DataRow) As String
        Try
            Dim Parameters() As SqlParameter

            ' ReDim with an upper bound of 2 gives three parameters, indexes 0 to 2.
            ReDim Parameters(2)
            Parameters(0) = New SqlParameter("@" & NortaNix.SU.Fields.ModuleKey.ToString, NortaNix.SU.LookUpValues.Modules.SU)
            Parameters(1) = New SqlParameter("@" & NortaNix.SU.Fields.SystemLoginID.ToString, NortaNix.SU.SystemFields.SU.LastBackupCheck.ToString)
            Parameters(2) = New SqlParameter("@" & NortaNix.SU.Fields.SystemUser.ToString, _BackupSystemLogin)
            drSys = _BusLayer.GetDataRow(NortaNix.SU.Procedures.Select.SystemData.ToString, Parameters)
            ' ExecuteBackup writes this stamp as "MM/dd/yyyy hh:mm:ss tt", so the first 10
            ' characters are the date and the 11 characters from index 11 are the time.
            Dim LastCheck As String = EVDEREL.EVDERELStrings.StringValue(drSys, NortaNix.SU.Fields.SystemData.ToString)

            'get backup schedule for this database
            Dim BackupOn As String = _BusLayer.SystemDataRead(NortaNix.SU.SystemFields.SU.DataBackupSchedule.ToString, NortaNix.SU.LookUpValues.Modules.SU)
            ' The time is cached in the field and reread only when the field is empty, which
            ' covers the first call and calls after the branches below have cleared it.
            If _BackupTime = "" Then  'didn't find a time stored memory
                _BackupTime = _BusLayer.SystemDataRead(NortaNix.SU.SystemFields.SU.DataBackupTime.ToString, NortaNix.SU.LookUpValues.Modules.SU)
            End If
            ' A stamp shorter than 10 characters means there is no usable check, and OrElse stops
            ' Substring from running on it. A stamp two or more days old also counts as due. The
            ' result is a regular backup once the scheduled minute is within two minutes of now,
            ' otherwise a delayed one. With a schedule of 22:00 and a run at 09:00, "09:02" is
            ' less than "22:00", so the result is "Delayed Scheduled Backup".
            If LastCheck.Length < 10 OrElse EVDEREL.EVDERELDates.DateValue(LastCheck.Substring(0, 10), False) < Date.Today.AddDays(-1) Then  'never did a backup or on a previous day
                Return If(_BackupTime = "" OrElse CDate(_BackupTime).ToString("HH:mm") <= Date.Now.AddMinutes(2).ToString("HH:mm"), "Scheduled Backup", "Delayed Scheduled Backup")
            ElseIf EVDEREL.EVDERELDates.DateValue(LastCheck.Substring(0, 10), False) = Date.Today.AddDays(-1) Then  'Checked yesterday
                ' The schedule was checked yesterday, so the backup is regular once its time has
                ' come. Before that time it counts only if the stored schedule says the last run
                ' was delayed, and otherwise the method falls through and returns "".
                If _BackupTime = "" OrElse CDate(_BackupTime).ToString("HH:mm") <= Date.Now.AddMinutes(2).ToString("HH:mm") Then
                    Return "Scheduled Backup"
                ElseIf BackupOn = "Delayed Scheduled Backup" Then
                    Return "Delayed Scheduled Backup"
                End If
            Else  'Didn't do backup last on previous day
                ' The schedule was already checked today, so only a run that was delayed can fire
                ' again. It does so once the scheduled time has passed, and only if the earlier
                ' check came before that time. With a delayed check at 09:00 and a schedule of
                ' 22:00, a call at 22:00 returns "Scheduled Backup".
                If BackupOn = "Delayed Scheduled Backup" Then  'was delayed
                    If CDate(LastCheck.Substring(11, 11)).ToString("HH:mm") < CDate(_BackupTime).ToString("HH:mm") Then
                        If CDate(_BackupTime).ToString("HH:mm") <= Date.Now.ToString("HH:mm") Then  'it's past the scheduled time, backup regardless
                            Return "Scheduled Backup"
                        End If
                    Else
                        ' The earlier check came at or after the scheduled time, so today's backup
                        ' is treated as done. Clearing the field makes BackupTimer_Tick exit
                        ' early.
                        _BackupTime = ""
                    End If
                Else
                    _BackupTime = ""
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        ' Reached whenever no branch returned, including after an exception has been logged.
        Return ""
    End Function

    ''' <summary>
    ''' Runs on the "Backup" thread. The check stamp is written before the backup starts, so a
    ''' failed stamp update stops the run before any backup is taken.
    ''' </summary>
    Private Sub ExecuteBackup()
        Try
            'check time to backup
            Dim drSys As DataRow = Nothing
            ' Fills drSys, which is still Nothing if TimeToBackup failed. In that case the method
            ' returns "" and nothing below runs.
            Dim BackupNow As String = TimeToBackup(drSys)
            If BackupNow <> "" Then
                'set that it backup has been checked today
                Dim SysResults As NortaNix.UpdateResults = _BusLayer.ExecuteStoredProcedure(NortaNix.SU.Procedures.Update.SystemData.ToString, New SqlParameter() {
                        New SqlParameter("@" & NortaNix.SU.Fields.UserKey.ToString, drSys(NortaNix.SU.Fields.UserKey.ToString)),
                        New SqlParameter("@" & NortaNix.SU.Fields.SystemData.ToString, Date.Now.ToString("MM/dd/yyyy hh:mm:ss tt")),
                        New SqlParameter("@Original_" & NortaNix.SU.Fields.RecordPointer.ToString, drSys(NortaNix.SU.Fields.RecordPointer.ToString)),
                        New SqlParameter("@Original_" & NortaNix.SU.Fields.DataVersion.ToString, drSys(NortaNix.SU.Fields.DataVersion.ToString)),
                        New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)})
                ' The update passes the row pointer and data version read in TimeToBackup as
                ' original values. A nonzero error number leaves the schedule unchanged and skips
                ' the backup.
                If SysResults.ErrorNumber <> 0 Then Exit Sub

                'update schedule
                _BusLayer.SystemDataUpdate(NortaNix.SU.SystemFields.SU.DataBackupSchedule.ToString, NortaNix.SU.LookUpValues.Modules.SU, BackupNow)

                'execute backup
                Dim Results As NortaNix.UpdateResults = CType(_BusLayer, SasBusiness).BackupDatabase(CType(_BusLayer, SasBusiness).GetBackupPath, "", "", BackupNow)
                FormBusy(False)
                Dim Subject As String
                ' A success subject is just the schedule label plus " Completed". A failure
                ' subject is prefixed with the system name so it stands out in the email.
                If Results.ErrorNumber = 0 Then
                    NortaNix.ExceptionHandling.UpdateSystemLog(BackupNow, 0, "Backup Successful: " & Results.ResultMessage, "")
                    Subject = BackupNow & " Completed"
                Else
                    NortaNix.ExceptionHandling.UpdateSystemLog(BackupNow, 0, "Backup Failed: " & Results.ResultMessage, "")
                    Subject = "School Accounting System: " & BackupNow & " Failed"
                End If
                CType(_BusLayer, SasBusiness).SendBackupEmail(Results, Subject)
                If Results.ErrorNumber = 0 Then
                    ' The positions used below are year at 0 to 3, month at 5 to 6, day at 8 to 9,
                    ' hour at 11 to 12, minutes at 13 to 14 and seconds at 15 to 16.
                    Dim LastBackup As String = Results.ResultMessage.Substring(Results.ResultMessage.Length - 21, 17)  'to substring ' AFTER YYYY/MM/DD- HH:MM:SS is byte 5 through 16
                    ' Rebuilds the date as MM/dd/yyyy plus a 12-hour time, the same layout as the
                    ' check stamp. For example, hour "09", minutes "30" and seconds "05" give "...
                    ' 09:30:05 AM".
                    Dim LastBackupTime As String = LastBackup.Substring(5, 2) & "/" & LastBackup.Substring(8, 2) & "/" & LastBackup.Substring(0, 4) & " "
                    ' Two-digit hours compare correctly as strings. Hour "14" becomes "02 ... PM",
                    ' "12" stays "12 ... PM" and "00" becomes "12 ... AM".
                    Select Case LastBackup.Substring(11, 2)
                        Case "00"
                            LastBackupTime &= "12:" & LastBackup.Substring(13, 2) & ":" & LastBackup.Substring(15, 2) & " AM"
                        Case Is < "12"
                            LastBackupTime &= LastBackup.Substring(11, 2) & ":" & LastBackup.Substring(13, 2) & ":" & LastBackup.Substring(15, 2) & " AM"
                        Case "12"
                            LastBackupTime &= LastBackup.Substring(11, 2) & ":" & LastBackup.Substring(13, 2) & ":" & LastBackup.Substring(15, 2) & " PM"
                        Case Else
                            LastBackupTime &= EVDEREL.EVDERELNumbers.ZeroFill(CInt(LastBackup.Substring(11, 2)) - 12, 2) & ":" & LastBackup.Substring(13, 2) & ":" & LastBackup.Substring(15, 2) & " PM"
                    End Select
                    ' Stored only after a successful backup, so a failed run leaves the previous
                    ' value in place.
                    _BusLayer.SystemDataUpdate(NortaNix.SU.SystemFields.SU.LastDatabaseBackup.ToString, NortaNix.SU.LookUpValues.Modules.SU, LastBackupTime)
                End If

                'integrity check
                Results = CType(_BusLayer, SasBusiness).DbIntegrityCheck()
                ' The integrity check runs whether or not the backup succeeded. Both outcomes are
                ' logged, but only errors send an email.
                If Results.ErrorNumber = 0 Then
                    NortaNix.ExceptionHandling.UpdateSystemLog("DatabaseIntegrityCheck", 0, Results.ResultMessage, "")
                Else
                    NortaNix.ExceptionHandling.UpdateSystemLog("DatabaseIntegrityCheck", 0, Results.ResultMessage, "")
                    CType(_BusLayer, SasBusiness).SendBackupEmail(Results, "School Accounting System: Database Integrity Check Errors")
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Compares only to the minute and, unlike TimeToBackup, with no two-minute margin.
    ''' </summary>
    Private Sub BackupTimer_Tick(sender As Object, e As EventArgs) Handles BackupTimer.Tick
        If _BackupTime = "" Then Exit Sub 'backup is not scheduled
        If CDate(_BackupTime).ToString("HH:mm") <= Date.Now.ToString("HH:mm") Then
            ' Disabling the timer before starting the thread keeps later ticks from starting a
            ' second backup while one is running. Nothing in this method turns the timer back on.
            BackupTimer.Enabled = False
            _BackupThread = New Thread(AddressOf ExecuteBackup)
            _BackupThread.Name = "Backup"
            _BackupThread.Start()
        End If
    End Sub

    ''' <summary>Determines if Screen should be visible, from frmMenuParent</summary>
    Protected Overrides Function ChildFormVisible(FormName As String, OptionVisible As Boolean) As Boolean
        Try
            ' Maps each form name to the menu element it controls. Unknown names return False, and
            ' an exception returns OptionVisible unchanged.
            Select Case FormName
                Case NortaNix.SU.Forms.VendorsScreen.ToString
                    ShowModule(Tools.AP.ToString, OptionVisible)
                Case NortaNix.SU.Forms.COAWindow.ToString
                    ShowModule(Tools.FA.ToString, OptionVisible)
                Case NortaNix.SU.Forms.SuAskType.ToString
                    ShowModule(Tools.GL.ToString, OptionVisible)
                Case NortaNix.SU.Forms.HR.ToString
                    ShowModule(Tools.HR.ToString, OptionVisible)
                Case NortaNix.SU.Forms.AuditTrail.ToString
                    ShowModule(Tools.NG.ToString, OptionVisible)
                Case NortaNix.SU.Forms.Payroll.ToString
                    ShowModule(Tools.PR.ToString, OptionVisible)
                Case NortaNix.SU.Forms.Report.ToString
                    ShowModule(Tools.RW.ToString, OptionVisible)

                Case NortaNix.SU.Forms.Backup.ToString
                    EnablePicture(picBackup, OptionVisible, True)

                Case NortaNix.SU.Forms.SystemFile.ToString
                    ToolShow(barMenu, Tools.SystemFile.ToString, Tools.Maintenance.ToString, OptionVisible)
                Case NortaNix.SU.Forms.Login.ToString
                    ' The user options tool is always shown, although the value returned is still
                    ' OptionVisible.
                    ToolShow(barMenu, Tools.UserOptions.ToString, Tools.Utilities.ToString, True)
                Case NortaNix.SU.Forms.CustomerWeb.ToString
                    ' Administrators and supervisors are forced to visible, but the module check
                    ' that follows runs second, so a customer without the WE module never sees the
                    ' web link.
                    If NortaNix.SystemSettings.DatabaseAdministrator Or NortaNix.SystemSettings.Supervisor Then OptionVisible = True
                    If NortaNix.SystemSettings.CustomerHasModule(NortaNix.SU.LookUpValues.Modules.WE.ToString, False) = False Then OptionVisible = False
                    ToolShow(barMenu, Tools.WebLink.ToString, Tools.Utilities.ToString, OptionVisible)
                Case Else
                    Return False
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return OptionVisible
    End Function

    ''' <summary>
    ''' Disables the tool only when it is not visible and never re-enables it here. It then tells
    ''' EnableModules whether the customer owns the module.
    ''' </summary>
    Private Sub ShowModule(ToolModuleKey As String, OptionVisible As Boolean)
        Try
            If OptionVisible = False Then barMenu.Tools(ToolModuleKey).SharedProps.Enabled = False  'don't show this when not licensed
            ' This sets the filter on the shared _CustomersModules view and leaves it there after
            ' the method returns.
            _CustomersModules.RowFilter = NortaNix.SU.Fields.ModuleID.ToString & "='" & ToolModuleKey & "'"
            ' When the customer has no RW row, an FR row counts as owning the report module.
            If _CustomersModules.Count = 0 AndAlso ToolModuleKey = Tools.RW.ToString Then 'No RW, look for FR.
                _CustomersModules.RowFilter = NortaNix.SU.Fields.ModuleID.ToString & "='FR'"
            End If
            EnableModules(ToolModuleKey, OptionVisible, (_CustomersModules.Count > 0))
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Only the system file key creates a form. In every other case, including when that form is
    ''' already loaded, Frm stays Nothing and Nothing is passed to ShowForm.
    ''' </summary>
    Protected Overrides Sub MaintenanceOpts(ToolKey As String)
        Try
            Dim Frm As frmMaint = Nothing
            Select Case ToolKey
                Case Tools.SystemFile.ToString
                    If ShowLoadedForm(NortaNix.SU.Forms.SystemFile.ToString) = False Then
                        Frm = New frmSuSystem
                        Frm.Module = Me.Module
                        ' Database administrators get Execute permission on the system file form.
                        ' Other users keep the form's default permission.
                        If NortaNix.SystemSettings.DatabaseAdministrator Then Frm.FormPermission = NortaNix.SU.LookUpValues.PermissionTypes.Execute
                    End If
            End Select
            ShowForm(Frm)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Each key opens its menu form only when ShowLoadedForm reports it is not already loaded. The
    ''' Backup key, like unmatched keys, passes Nothing to ShowForm.
    ''' </summary>
    Protected Overrides Sub MenusOpts(ToolKey As String)
        Try
            Dim Frm As Form = Nothing
            Select Case ToolKey
                Case Tools.GL.ToString
                    If ShowLoadedForm(NortaNix.SU.Forms.frmGlMenu.ToString) = False Then Frm = New frmGlMenu
                Case Tools.AP.ToString
                    If ShowLoadedForm(NortaNix.SU.Forms.frmApMenu.ToString) = False Then Frm = New frmAPMenu
                Case Tools.PR.ToString
                    If ShowLoadedForm(NortaNix.SU.Forms.frmPrMenu.ToString) = False Then Frm = New frmPrMenu
                Case Tools.HR.ToString
                    If ShowLoadedForm(NortaNix.SU.Forms.frmHrMenu.ToString) = False Then Frm = New frmHrMenu
                Case Tools.NG.ToString
                    If ShowLoadedForm(NortaNix.SU.Forms.frmNgMenu.ToString) = False Then Frm = New frmNgMenu
                Case Tools.FA.ToString
                    If ShowLoadedForm(NortaNix.SU.Forms.frmFaMenu.ToString) = False Then Frm = New frmFaMenu
                Case Tools.RW.ToString
                    If ShowLoadedForm(NortaNix.SU.Forms.frmRwMainScreen.ToString) = False Then Frm = New frmRwMainScreen
                Case Tools.Queue.ToString
                    If ShowLoadedForm(NortaNix.SU.Forms.frmSuQueue.ToString) = False Then
                        Dim frmQue As New frmSuQueue
                        frmQue.FormPermission = NortaNix.SU.LookUpValues.PermissionTypes.Execute
                        Frm = frmQue
                    End If
                Case Tools.Backup.ToString

            End Select
            ShowForm(Frm)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The steps run in order: stop if any open form refuses to close, log out, record the form
    ''' activity, then log in again. A valid login reloads the menu for the new user, and any other
    ''' outcome closes the menu.
    ''' </summary>
    Protected Overrides Sub ModuleSpecificOptions(ToolKey As String)
        Try
            Select Case ToolKey
                Case Tools.LoginDifferentUser.ToString
                    If CloseAllFormsCancel() Then Exit Sub
                    Logout()
                    If FormActivityKey > 0 Then
                        Dim Functs As New Functions
                        Functs.FormActivityUpdate(FormActivityKey)
                        Functs = Nothing
                    End If
                    Dim frmLog As New frmSuLogin
                    frmLog.ShowDialog()
                    If frmLog.ValidLogin Then
                        ' The dialog is disposed only after a valid login, because the other
                        ' branch closes the menu instead.
                        frmLog.Dispose()
                        LoginDifferentUser()
                    Else
                        Me.Close()
                    End If
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' With Option Compare Text, these tags match regardless of case. Exceptions here are swallowed
    ''' without being logged.
    ''' </summary>
    Protected Overrides Sub LinkClick(LinkTag As String)
        Try
            Select Case LinkTag
                Case "UPDATE"
                    ' An inactive customer is blocked first. After that, an update runs only when
                    ' _CheckForUpdates is set, and other users are told a supervisor must install
                    ' it.
                    If _InactiveCustomer Then
                        MessageBox.Show("Your account is not active. Please contact Customer Support.", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ElseIf _CheckForUpdates Then
                        GetUpdate()
                    Else
                        MessageBox.Show("An update is available, but must be installed by a supervisor.", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Case "PASSWORD"
                    If NewPassword() Then RefreshScreen()
                Case "maintenance"
                    DatabaseUtilities("maintenance")
            End Select
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Sets _ClearAllPools before closing this form, then starts the utility with the current user,
    ''' customer, database and server on its command line. Text values are wrapped in quotes and
    ''' escaped, while numeric keys and the startup option are passed bare.
    ''' </summary>
    Private Sub DatabaseUtilities(StartupOption As String)
        Try
            _ClearAllPools = True
            Dim StartInfo As New ProcessStartInfo(Path.Combine(Application.StartupPath, "DatabaseUtilities.exe"))
            Dim Args As New StringBuilder("/USER:" & NortaNix.SystemSettings.CurrentUserKey.ToString)
            Args.Append(" ""/USRID:" & ArgumentText(NortaNix.SystemSettings.CurrentUserID) & """")
            Args.Append(" ""/USRNM:" & ArgumentText(NortaNix.SystemSettings.CurrentUserName) & """")
            Args.Append(" /CUST:" & NortaNix.SystemSettings.CustomerKey.ToString)
            Args.Append(" ""/DB:" & ArgumentText(NortaNix.SystemSettings.DatabaseName) & """")
            Args.Append(" ""/SVR:" & ArgumentText(NortaNix.SystemSettings.ServerName) & """")
            Args.Append(" /STARTUP:" & StartupOption)
            StartInfo.Arguments = Args.ToString()
            StartInfo.WindowStyle = ProcessWindowStyle.Normal
            Process.Start(StartInfo)
            ' The form closes only after Process.Start has returned. If the start throws, the
            ' error is logged and the menu stays open.
            FormClose(True)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns "" for Nothing and escapes each double quote, so a value such as a"b becomes a\"b
    ''' and stays inside its quoted argument.
    ''' </summary>
    Private Shared Function ArgumentText(Value As String) As String
        If Value Is Nothing Then Return ""
        Return Value.Replace("""", "\""")
    End Function

    Private Sub LoginDifferentUser()
        Try
            ' Reloading the view for the new user also replaces any filter ShowModule left on the
            ' old one.
            _CustomersModules = _BusLayer.GetDataView(NortaNix.SU.Procedures.Search.CustomersModules.ToString)
            ' All seven module pictures start disabled, and the reload that follows decides which
            ' ones the new user gets.
            EnablePicture(picGL, False, True)
            EnablePicture(picAP, False, True)
            EnablePicture(picPR, False, True)
            EnablePicture(picHR, False, True)
            EnablePicture(picNg, False, True)
            EnablePicture(picFA, False, True)
            EnablePicture(picRw, False, True)
            ' Hides the tools revealed by the F5 key so the next user does not inherit them.
            If _F5Key Then
                _F5Key = False
                barMenu.Tools(Tools.Setup.ToString).SharedProps.Visible = False
                barMenu.Tools(Tools.AccountsPayable.ToString).SharedProps.Visible = False
                barMenu.Tools(Tools.FixedAssets.ToString).SharedProps.Visible = False
                barMenu.Tools(Tools.GeneralLedger.ToString).SharedProps.Visible = False
                barMenu.Tools(Tools.Payroll.ToString).SharedProps.Visible = False
                barMenu.Tools(Tools.ReportWriter.ToString).SharedProps.Visible = False
            End If
            ' If the new user's form information cannot be loaded, the menu closes before the
            ' screen is refreshed.
            If FormInformation() = False Then Me.Close() : Exit Sub

            RefreshScreen()
            ' Uses the saved colour when there is one, and otherwise resets both the form and the
            ' menu bar to the system default.
            If Not NortaNix.SystemSettings.Backcolor Is Nothing Then
                Me.BackColor = Color.FromArgb(NortaNix.SystemSettings.Backcolor)
                mainMenuBar.Appearance.BackColor = Me.BackColor
                mainMenuBar.Appearance.BackColor2 = Me.BackColor
            Else
                Me.BackColor = SystemColors.Control
                mainMenuBar.Appearance.ResetBackColor()
                mainMenuBar.Appearance.ResetBackColor2()
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

End Class
