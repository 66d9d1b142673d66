' Runs the main menu form's lifecycle and role-based setup. On load it caches the module list and
' the RSS flag, docks the links panel, and starts a background thread that clears old backups from
' the saved share path. SetRights shows or hides menu tools by role and blocks use when the
' program and database versions differ, offering a download, or a backup and then a database
' update. It then offers any available update, refreshes the RSS feed, stamps _LastRefresh and
' starts scheduled backups. Closing first closes the other open forms, which a maintenance form
' can veto, then aborts the cleanup thread and waits for any running backup thread before logging
' out and exiting.
Option Compare Text

Imports JalnoRen.SasControls
Imports NortaNix
Imports EVDEREL
Imports EVDEREL.EVDERELMisc
Imports System.Security.Principal
Imports System.Threading

Partial Public Class frmSuMasterMenu
    Inherits frmMenuParent

#Region " Form Variables "

    '------------------------------------------------------------
    '       Declare local variables.  
    '------------------------------------------------------------

#End Region

#Region " Form Handlers "

    ''' <summary>
    ''' Does nothing until SetRights has stamped _LastRefresh, or while the form is closing. It then
    ''' measures whole seconds since that stamp against a 60-second threshold. Any error is
    ''' swallowed so activation never fails.
    ''' </summary>
    Private Sub frmSuMasterMenu_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            If _LastRefresh = Nothing OrElse FormIsClosing Then Exit Try
            If EVDERELDates.DateDiff(DateInterval.Second, _LastRefresh, Now) > 60 Then
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SuMasterMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mainMenuBar = barMenu
        ' The modules view is kept for the form's lifetime and disposed in FormClosed.
        _CustomersModules = _BusLayer.GetDataView(SU.Procedures.Search.modules.ToString)
        _RSS = ToBoolean(_BusLayer.SystemDataRead(SU.SystemFields.SU.ReturnFeeds.ToString, SU.LookUpValues.Modules.SystemUtility))
        ' Dock the menu document in the container.
        panLinks.Parent = splMain.Panel2
        panLinks.Dock = DockStyle.Fill
        splMain.BorderStyle = BorderStyle.None
        ' Old-backup cleanup runs off the UI thread so loading is not held up. FormClosing aborts
        ' this thread if it is still running, rather than waiting for it.
        _Thread = New Threading.Thread(AddressOf ClearBackups)
        _Thread.Name = "Download"
        _Thread.Start()
    End Sub

    Private Sub frmSuMasterMenu_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' A True result leaves this form open. Any child forms already closed by that call
            ' stay closed.
            If CloseAllFormsCancel() Then e.Cancel = True : Exit Sub
            ' Thread-handling errors are swallowed here so they cannot cancel the close.
            Try
                If _Thread IsNot Nothing Then
                    If _Thread.IsAlive Then
                        _Thread.Abort()
                    End If
                End If
                If _BackupThread IsNot Nothing Then
                    If _BackupThread.IsAlive Then
                        ' The user is told before Join blocks the UI thread until the backup
                        ' thread finishes. FormBusy(True) marks the form busy for that wait.
                        MessageBox.Show("There is a backup in progress. School Accounting System will close when backup has completed.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        FormBusy(True)
                        _BackupThread.Join()
                    End If
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
            ' Only an unexpected failure in the close logic cancels the close, after logging it.
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
            e.Cancel = True
        End Try
    End Sub

    Private Sub SuMasterMenu_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        _CustomersModules.Dispose()
        ' Logs out before connection pools are cleared and the application exits. Application.Exit
        ' ends every remaining form, since this is the closing main menu.
        Logout()
        Try
            ' Pool clearing is optional, and failures are ignored so Application.Exit still runs.
            If _ClearAllPools Then SqlClient.SqlConnection.ClearAllPools()
        Catch
        End Try
        Application.Exit()
    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Closes open forms from the highest index down to 1, leaving the form at index 0 open.
    ''' Walking backwards keeps the lower indexes valid as closed forms leave the collection.
    ''' Example: with three forms open, index 2 closes, then index 1. A maintenance form whose
    ''' FormCancelClosing is True stops the loop and returns True. Any exception also returns True,
    ''' so the caller cancels the close.
    ''' </summary>
    Private Function CloseAllFormsCancel() As Boolean
        Dim fm As Form
        Try
            For i = My.Application.OpenForms.Count - 1 To 1 Step -1
                fm = My.Application.OpenForms.Item(i)
                If TypeOf fm Is frmMaint Then
                    If (CType(fm, frmMaint)).FormCancelClosing Then
                        Return True
                    Else
                        fm.Close()
                    End If
                Else
                    fm.Close()
                End If
            Next
            Return False
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Applies menu visibility by role, enforces version agreement between program and database,
    ''' offers updates, refreshes RSS, and finally arms scheduled backups. Several branches close
    ''' the form and exit early. The Finally block still clears the busy state on those paths.
    ''' </summary>
    Private Sub SetRights()
        Try
            ' Disarms the backup timer and clears _BackupTime so that ScheduledBackups, at the
            ' end, decides afresh whether to rearm them.
            BackupTimer.Enabled = False
            _BackupTime = ""
            ' A user who is neither supervisor nor SystemUtility_User keeps whatever visibility
            ' these tools already had.
            If SystemSettings.Supervisor Then
                EnablePicture(picBackup, True, True)
                barMenu.Tools(Tools.Maintenance.ToString).SharedProps.Visible = True
                barMenu.Tools(Tools.Utilities.ToString).SharedProps.Visible = True
                barMenu.Tools(Tools.ViewLogFile.ToString).SharedProps.Visible = True
            ElseIf FormPermission = SU.LookUpValues.PermissionTypes.SystemUtility_User Then
                EnablePicture(picBackup, False, True)
                barMenu.Tools(Tools.Maintenance.ToString).SharedProps.Visible = False
                barMenu.Tools(Tools.ViewLogFile.ToString).SharedProps.Visible = False
            End If
            ' True only when all of these hold: the customer key is not 1, the customer is active,
            ' the CheckForUpdate setting is on, and the user is a supervisor or database
            ' administrator. Example: an administrator with the setting on and customer key 2 gets
            ' True. With customer key 1, the result is False.
            _CheckForUpdates = If(SystemSettings.CustomerKey = 1 OrElse _InactiveCustomer OrElse Not ToBoolean(_BusLayer.SystemDataRead(SU.SystemFields.SU.CheckForUpdate.ToString, SU.LookUpValues.Modules.SystemUtility)) OrElse (Not SystemSettings.Supervisor AndAlso Not SystemSettings.DatabaseAdministrator), False, True)
            ToolShow(barMenu, Tools.UserOptions.ToString, Tools.Utilities.ToString, True)
            ' Runs after the supervisor and user branches, so administrator rights re-show tools
            ' that the user branch hid.
            If SystemSettings.DatabaseAdministrator Then
                EnablePicture(picBackup, True, True)
                ToolShow(barMenu, Tools.SystemFile.ToString, Tools.Maintenance.ToString, True)
                barMenu.Tools(Tools.ViewLogFile.ToString).SharedProps.Visible = True
            End If
            barMenu.Tools(Tools.UserSecurity.ToString).SharedProps.Visible = SystemSettings.Supervisor
            barMenu.Tools(Tools.DatabaseUtilities.ToString).SharedProps.Visible = SystemSettings.DatabaseAdministrator Or SystemSettings.Supervisor Or SystemSettings.CustomerKey = 1
            Dim DatabaseVersion As String = _BusLayer.SystemDataRead(SU.SystemFields.SU.SystemVersion.ToString, SU.LookUpValues.Modules.SystemUtility)
            ' Setup is shown when _F5Key is set, or when the Setup setting is on for anyone other
            ' than a plain SystemUtility_User.
            If _F5Key OrElse (SystemSettings.Setup AndAlso FormPermission <> SU.LookUpValues.PermissionTypes.SystemUtility_User) Then
                barMenu.Tools(Tools.Setup.ToString).SharedProps.Visible = True
            Else
                barMenu.Tools(Tools.Setup.ToString).SharedProps.Visible = False
            End If
            ' Only the conversion user or a developer sees these tools. For everyone else, GodMode
            ' is switched off in SystemSettings as well as in the checkbox, so it cannot carry
            ' over.
            If SystemSettings.CurrentUserID = SystemSettings.ConversionUserID OrElse SystemSettings.Developer Then
                chkGodMode.Visible = True
                btnReportWriter.Visible = True
                barMenu.Tools(Tools.PurgeData.ToString).SharedProps.Visible = True
            Else
                chkGodMode.Visible = False
                chkGodMode.Checked = False
                btnReportWriter.Visible = False
                SystemSettings.GodMode = False
                barMenu.Tools(Tools.PurgeData.ToString).SharedProps.Visible = False
            End If
            Me.BringToFront()
            ' Version checks are skipped entirely for customer key 1 and for inactive customers.
            ' Both sides are strings, so the comparisons use Option Compare Text.
            If SystemSettings.CustomerKey <> 1 AndAlso Not _InactiveCustomer Then
                ' The database is ahead of the program, so the program must be updated. Yes
                ' downloads the update and closes the form. No also closes it, except for the
                ' conversion user.
                If DatabaseVersion > VersionFormatted() AndAlso Not SystemSettings.Developer Then
                    _Updating = True
                    If MessageBox.Show("This program must be updated to continue. Do you want to download the update now?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                        GetUpdate()
                        FormClose(False)
                        Exit Sub
                    Else
                        If SystemSettings.CurrentUserID = SystemSettings.ConversionUserID Then
                            _Updating = False
                            MessageBox.Show("Backdoor login.")
                        Else
                            FormClose(False)
                            Exit Sub
                        End If
                    End If
                ElseIf DatabaseVersion < VersionFormatted() Then
                    If Not SystemSettings.Supervisor AndAlso Not SystemSettings.DatabaseAdministrator Then
                        _Updating = True
                        MessageBox.Show("The database version needs to be updated. Please contact your supervisor or system administrator.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        FormClose(False)
                        Exit Sub
                    Else
                        Me.BringToFront()
                        _Updating = True
                        If MessageBox.Show("You must update the database to continue.", SystemSettings.ApplicationTitle, MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.OK Then
                            If _UpdateAvailable AndAlso MessageBox.Show("Do you want to download the latest update first?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                                GetUpdate()
                                FormClose(False)
                                Exit Sub
                            End If
                            Dim SuBackup As New frmSuBackup
                            SuBackup.FormPermission = SU.LookUpValues.PermissionTypes.SystemUtility_Managers
                            ' The backup dialog requires a share path and records the target
                            ' version in its comment.
                            SuBackup.SharePathRequired = True
                            SuBackup.BackupComment = "Backup before update to version " & VersionFormatted()
                            SuBackup.ShowDialog(Me)
                            Me.BringToFront()
                            If Not SuBackup.BackupSucessfull Then
                                MessageBox.Show("You must have a successful backup to continue.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                                If SystemSettings.CurrentUserID = SystemSettings.ConversionUserID OrElse SystemSettings.Developer Then
                                    _Updating = False
                                    MessageBox.Show("Backdoor login.")
                                Else
                                    FormClose(False)
                                    Exit Sub
                                End If
                            End If
                            ' Reached only after a successful backup, or when a failed backup was
                            ' waved through for the conversion user or a developer.
                            DatabaseUtilities("update")
                        ElseIf SystemSettings.CurrentUserID = SystemSettings.ConversionUserID OrElse SystemSettings.Developer Then
                            _Updating = False
                            MessageBox.Show("Backdoor login.")
                        Else
                            FormClose(False)
                            Exit Sub
                        End If
                    End If
                End If
            End If
            ' The update offer is skipped only when a developer is signed in under one of the
            ' listed Windows accounts. Account names are lower-cased before comparison.
            If Not (SystemSettings.Developer AndAlso (WindowsIdentity.GetCurrent.Name.ToLower = "example\developer1" OrElse WindowsIdentity.GetCurrent.Name.ToLower = "example\developer2" OrElse WindowsIdentity.GetCurrent.Name.ToLower = "example\developer3" OrElse WindowsIdentity.GetCurrent.Name.ToLower = "example\developer4")) Then
                If _LastRefresh = Nothing AndAlso _UpdateAvailable AndAlso _CheckForUpdates Then
                    Dim UpdateForm As New suCustomDialog2
                    UpdateForm.FormMessage = "Update available. How would you like to proceed?"
                    Dim Values() As String = New String() _
                        {"Download and Install Update Now", _
                         "View Latest Release Notes and Install Later"}
                    UpdateForm.FormButtons = Values
                    UpdateForm.FormText = SystemSettings.ApplicationTitle
                    UpdateForm.ShowDialog()
                    ' The choice is matched by button text. The first button downloads the update
                    ' and closes the form. The second opens the release notes and carries on.
                    ' Closing the dialog without choosing also carries on.
                    Select Case UpdateForm.OptionSelected
                        Case Values(0)
                            GetUpdate()
                            FormClose(False)
                            Exit Sub
                        Case Values(1)
                            System.Diagnostics.Process.Start("http://www.updates.example/ReleaseNotes/LatestReleaseNotes.pdf")
                    End Select
                End If
            End If
            RSSFooter()
            If _RSS Then
                RefreshChannel()
            End If
            ' Once stamped, later Activated events can measure elapsed time, and the update offer
            ' will not reappear.
            _LastRefresh = Now
            ScheduledBackups()
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the dialog's PasswordChanged flag. If an exception occurs, it logs the error and
    ''' returns the Boolean default, False.
    ''' </summary>
    Private Function NewPassword() As Boolean
        Try
            Dim NewPass As New frmSuNewPassword
            NewPass.UserID = SystemSettings.CurrentUserID
            NewPass.FormPermission = SU.LookUpValues.PermissionTypes.SystemUtility_Managers
            NewPass.ShowDialog()
            Return NewPass.PasswordChanged
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Runs on _Thread, started at load. Reads the saved backup share path and skips cleanup when
    ''' the path is empty. Errors, including an abort from FormClosing, land in the Catch and are
    ''' logged.
    ''' </summary>
    Private Sub ClearBackups()
        Try
            Dim SuBusiness As New Business.SasBusiness
            Dim savedSetting As New Business.dsSavedSettings
            Dim Path As String = savedSetting.GetSavedSetting(Business.dsSavedSettings.Fields.BackupSharePath).ToString
            savedSetting.Dispose()
            If Path <> "" Then
                SuBusiness.ClearBackups(Path)
            End If
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Decides whether an automatic backup should start now or later. If the AutoSchedule setting
    ''' is off, there is more than one federal ID and the login is not "A", the setting stored under
    ''' login "A" is read and used instead. Example: with two federal IDs, login "B" and its own
    ''' setting off, the decision follows login "A"'s AutoSchedule row.
    ''' </summary>
    Private Sub ScheduledBackups()
        Try
            Dim Enabled As Boolean = ToBoolean(_BusLayer.SystemDataRead(SU.SystemFields.SU.AutoSchedule.ToString, SU.LookUpValues.Modules.SystemUtility))
            If Not Enabled AndAlso SystemSettings.NumberOfFederalIDs > 1 AndAlso SystemSettings.SystemLogin <> "A" Then
                _BackupSystemLogin = "A"
                Dim CustomerRow As DataRow
                ' An upper bound of 2 gives three parameters: primary key, module field and system
                ' login.
                Dim parameters(2) As SqlClient.SqlParameter
                parameters(0) = New SqlClient.SqlParameter("@" & SU.Fields.PrimaryKey.ToString, SU.LookUpValues.Modules.SystemUtility)
                parameters(1) = New SqlClient.SqlParameter("@" & SU.Fields.Modules.ToString, SU.SystemFields.SU.AutoSchedule.ToString)
                parameters(2) = New SqlClient.SqlParameter("@" & SU.Fields.SystemLogin.ToString, _BackupSystemLogin)
                CustomerRow = _BusLayer.GetDataRow(SU.Procedures.Select.System.ToString, parameters)
                Enabled = BooleanValue(CustomerRow, SU.Fields.SystemValue.ToString)
            End If
            If Enabled Then
                Dim CustomerRow As DataRow = Nothing
                ' A non-empty result from TimeToBackup starts ExecuteBackup on _BackupThread.
                ' FormClosing later waits for that thread.
                Dim Start As String = TimeToBackup(CustomerRow)
                If Start <> "" Then
                    _BackupThread = New Threading.Thread(AddressOf ExecuteBackup)
                    _BackupThread.Name = "Backup"
                    _BackupThread.Start()
                    ' For a delayed scheduled backup with a pending _BackupTime, or when no backup
                    ' starts now but _BackupTime is set, the timer is rearmed to tick every
                    ' minute.
                    If Start = "Delayed Scheduled Backup" And _BackupTime <> "" Then
                        BackupTimer.Interval = 60000 '60 seconds
                        BackupTimer.Enabled = True
                    End If
                ElseIf _BackupTime <> "" Then
                    BackupTimer.Interval = 60000 '60 seconds
                    BackupTimer.Enabled = True
                End If
            End If
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

End Class
