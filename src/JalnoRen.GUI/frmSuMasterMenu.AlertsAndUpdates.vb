Option Compare Text

Imports SasBaseClasses
Imports JalnoRen.Business
Imports JalnoRen.Interfaces
Imports JalnoRen
Imports NortaNix
Imports System.IO
Imports System.ComponentModel
Imports FarPoint.Win.Spread

Partial Public Class frmSuMasterMenu
    Inherits frmMenuParent


#Region "Left Menu Links"
    ''' <summary>
    ''' Runs the master menu's left-menu pictures, its alerts list, and its update and upload tools.
    ''' Clicking a picture opens that module's menu, or reuses the one already open, when the
    ''' picture is fully opaque or the user is a developer. For a dimmed picture, some modules open
    ''' a web page instead. AlertsLoad writes alerts into the links spreadsheet one row at a time
    ''' and then starts BackgroundWorker1. DoWork builds a result array, and RunWorkerCompleted
    ''' writes it into the placeholder rows, using the shared _Row and _Column. GetUpdate and
    ''' UploadDataBase each create an Updater, initialise its web service and hand it to a transfer
    ''' form.
    ''' </summary>
    Private Sub picClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles picFA.Click, picPR.Click, picBackup.Click, picQ.Click, picRw.Click, picNg.Click, picHR.Click, picAP.Click, picGL.Click
        Try
            Dim obj As Infragistics.Win.UltraWinEditors.UltraPictureBox = DirectCast(sender, Infragistics.Win.UltraWinEditors.UltraPictureBox)
            ' An AlphaLevel of 255 marks an enabled picture. Developers can open the module even
            ' when its picture is dimmed.
            If obj.Appearance.AlphaLevel = 255 OrElse NortaNix.SystemSettings.Developer = True Then
                Dim Form As SasBaseClasses.SasBaseForm = Nothing
                ' The picture's Tag names its tool. A missing Tag throws, and the outer handler
                ' logs it.
                Select Case CType(obj, Control).Tag.ToString
                    Case Tools.GL.ToString
                        ' ShowLoadedForm returns True when the form is already open. Form then
                        ' stays Nothing for this case.
                        If ShowLoadedForm(NortaNix.SU.Forms.frmGlMenu.ToString) = False Then Form = New frmGlMenu()
                    Case Tools.AP.ToString
                        If ShowLoadedForm(NortaNix.SU.Forms.frmApMenu.ToString) = False Then Form = New frmAPMenu
                    Case Tools.PR.ToString
                        If ShowLoadedForm(NortaNix.SU.Forms.frmPrMenu.ToString) = False Then Form = New frmPrMenu()
                    Case Tools.HR.ToString
                        If ShowLoadedForm(NortaNix.SU.Forms.frmHrMenu.ToString) = False Then Form = New frmHrMenu()
                    Case Tools.NG.ToString
                        If ShowLoadedForm(NortaNix.SU.Forms.frmNgMenu.ToString) = False Then Form = New frmNgMenu()
                    Case Tools.FA.ToString
                        If ShowLoadedForm(NortaNix.SU.Forms.frmFaMenu.ToString) = False Then Form = New frmFaMenu()
                    Case Tools.RW.ToString
                        If ShowLoadedForm(NortaNix.SU.Forms.frmRwMainScreen.ToString) = False Then Form = New frmRwMainScreen()
                    Case Tools.Queue.ToString
                        If ShowLoadedForm(NortaNix.SU.Forms.frmSuQueue.ToString) = False Then
                            Form = New frmSuQueue()
                            ' The queue opened from a picture gets full permission.
                            DirectCast(Form, frmSuQueue).FormPermission = SU.LookUpValues.PermissionTypes.Full
                        End If
                    Case Tools.Backup.ToString
                        If ShowLoadedForm(NortaNix.SU.Forms.frmSuBackup.ToString) = False Then
                            Form = New frmSuBackup()
                            Form.FormPermission = SU.LookUpValues.PermissionTypes.Full
                        End If
                End Select
                ' Form is Nothing when the form was already open or the tag matched no case, and
                ' it is passed to ShowForm as it is.
                ShowForm(Form)
            Else
                ' If the web page can't be opened, the error is swallowed, so nothing is shown or
                ' logged.
                Try
                    Select Case CType(obj, Control).Tag.ToString
                        Case Tools.FA.ToString
                            System.Diagnostics.Process.Start("http://www.vendor.example/fai.asp")
                        Case Tools.HR.ToString
                            System.Diagnostics.Process.Start("http://www.vendor.example/hr.asp")
                        Case Tools.NG.ToString
                            System.Diagnostics.Process.Start("http://www.vendor.example/ng.asp")
                        Case Tools.RW.ToString
                            System.Diagnostics.Process.Start("http://www.vendor.example/rw.asp")
                    End Select
                Catch ex As Exception
                End Try
            End If
            obj = Nothing
        Catch ex As System.Exception
            'Log Error

            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub  'end lft menu click event
#End Region

    ''' <summary>
    ''' Returns True when the password must be changed now: expiry days are set above zero and the
    ''' password was either never changed or is at least that many days old. Within 10 days of
    ''' expiry, it writes a warning row instead and moves the caller's Row down through ByRef.
    ''' Example: with Expiration 90 and a change 85 days ago, 90 - 85 = 5 is at most 10, so the row
    ''' reads "password expires in 5 days". When Expiration is 0 or less, it returns False.
    ''' </summary>
    Private Function PasswordExpiration(ByRef Row As Integer, ByVal Column As Integer) As Boolean
        Dim Expiration As Long
        Expiration = EVDEREL.EVDERELNumbers.IntegerValue(_BusLayer.SystemDataRead(SU.SystemFields.SU.PasswordExpirationDays.ToString, SU.LookUpValues.Modules.Manager))
        If Expiration > 0 Then
            Dim UserRow As DataRow
            UserRow = _BusLayer.GetDataRow(SU.Procedures.[Select].User.ToString, "@Key", NortaNix.SystemSettings.CurrentUserKey)
            Dim DaysSinceChange As Long = 0
            If UserRow(SU.Fields.PasswordChanged.ToString) IsNot DBNull.Value Then
                ' This counts whole days from the change date to today. The week settings have no
                ' effect on a day interval.
                DaysSinceChange = EVDEREL.EVDERELDates.DateDiff(DateInterval.Day, CDate(UserRow(SU.Fields.PasswordChanged.ToString)), Date.Today, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
            End If
            ' A null change date counts as expired, even though DaysSinceChange stays 0.
            If UserRow(SU.Fields.PasswordChanged.ToString) Is DBNull.Value OrElse DaysSinceChange >= Expiration Then
                Return True
            Else
                If Expiration - DaysSinceChange <= 10 Then
                    _LinksSpreadSheet.ActiveSheet.Cells.Item(Row, Column).Text = "password expires in " & (Expiration - DaysSinceChange).ToString & " days"
                    _LinksSpreadSheet.ActiveSheet.Cells.Item(Row, Column).Tag = "PASSWORD"
                    Row += 1
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Writes alerts into column Column, starting at Row, in this order: update, Web Link, password
    ''' warning, two placeholder rows for the background check, then the base class alerts.
    ''' </summary>
    Protected Overrides Sub AlertsLoad(ByVal LinksSpreadSheet As FpSpread, ByVal Row As Integer, ByVal Column As Integer)
        Try
            ' Outside developer mode, nothing is loaded while the form is closing or an update is
            ' running.
            If NortaNix.SystemSettings.Developer = False AndAlso (FormIsClosing = True OrElse _Updating = True) Then Exit Sub
            _LinksSpreadSheet = LinksSpreadSheet
            Dim Updater As CalleRix.Updater
            Dim rslt As NortaNix.UpdateResults
            _UpdateAvailable = False
            ' _DbSize is passed to the updater here, and DoWork reads it later for the size
            ' warning.
            Updater = New CalleRix.Updater(_BusLayer, My.Application.Info.Version, _DbSize)
            Try
            rslt = Updater.InitWS("Check for Updates")
            If rslt.ErrorNumber = 0 Then
                If Updater.CheckForUpdates("SAS SQL") Then 'update avialable
                    _LinksSpreadSheet.ActiveSheet.Cells.Item(Row, Column).Text = "update available"
                    _LinksSpreadSheet.ActiveSheet.Cells.Item(Row, Column).Tag = "UPDATE"
                    _UpdateAvailable = True
                    Row += 1
                End If

                ' The Web Link check runs only when the module is licensed and a version is
                ' stored. Its tag is a document link rather than a LinkClick keyword.
                If NortaNix.SystemSettings.CustomerHasModule(SU.LookUpValues.Modules.WL.ToString, False) Then
                    Dim WLVersion As String
                    WLVersion = _BusLayer.SystemDataRead(SU.SystemFields.WL.Version.ToString, SU.LookUpValues.Modules.WL)
                    If WLVersion <> "" Then
                        If Updater.CheckForUpdates("Web Link SQL", WLVersion) Then 'wl update avialable
                            _LinksSpreadSheet.ActiveSheet.Cells.Item(Row, Column).Text = "Web Link update available"
                            _LinksSpreadSheet.ActiveSheet.Cells.Item(Row, Column).Tag = "http://www.vendor.example/ReleaseNotes/WLLatestReleaseNotes.pdf"
                            Row += 1
                        End If
                    End If
                End If
            ElseIf rslt.ErrorNumber = -998 Then 'not found inactive cust
                ' This result marks the customer inactive and turns off update checks. LinkClick
                ' then shows the account message, and no background check is started.
                _LinksSpreadSheet.ActiveSheet.Cells.Item(Row, Column).Text = "Unable to check for updates"
                _LinksSpreadSheet.ActiveSheet.Cells.Item(Row, Column).Tag = "UPDATE"
                Row += 1
                _InactiveCustomer = True
                _CheckForUpdates = False
            Else
                _LinksSpreadSheet.ActiveSheet.Cells.Item(Row, Column).Text = "Unable to check for updates"
                _LinksSpreadSheet.ActiveSheet.Cells.Item(Row, Column).Tag = "UPDATE"
                Row += 1
            End If
            Finally
                ' The updater is disposed whatever the checks returned.
                Updater.Dispose()
            End Try
            ' PasswordExpiration may move Row down by one for its warning row.
            _PasswordExpiration = PasswordExpiration(Row, Column)
            'end with alerts
            'set row and check for updates
            _Row = Row
            ' _Row and _Column are kept so RunWorkerCompleted can write into the placeholder rows
            ' later.
            _Column = Column
            If _CheckForUpdates AndAlso BackgroundWorker1.IsBusy = False Then
                ' Two "..." rows tagged "ALERT:" hold the place for the background results. Row
                ' moves past them so the base class alerts go below.
                _LinksSpreadSheet.ActiveSheet.Cells.Item(Row, _Column).Text = "..."
                _LinksSpreadSheet.ActiveSheet.Cells.Item(Row + 1, _Column).Text = "..."
                _LinksSpreadSheet.ActiveSheet.Cells.Item(Row, _Column).Tag = "ALERT:"
                _LinksSpreadSheet.ActiveSheet.Cells.Item(Row + 1, _Column).Tag = "ALERT:"
                Row += 2
                MyBase.AlertsLoad(LinksSpreadSheet, Row, Column)
                ' The worker starts only after the placeholders exist. The IsBusy check stops a
                ' second run from starting while one is active.
                BackgroundWorker1.RunWorkerAsync()
            Else
                MyBase.AlertsLoad(LinksSpreadSheet, Row, Column)
            End If

            If _PasswordExpiration Then
                ' If a required password change is refused, the menu closes, unless the user is a
                ' developer.
                If NewPassword() = False AndAlso NortaNix.SystemSettings.Developer = False Then
                    FormClose(False)
                    Exit Sub
                End If
            End If

        Catch ex As System.Exception
            ' For Windows accounts whose name starts with the given domain prefix, the full
            ' exception text is also shown.
            If System.Security.Principal.WindowsIdentity.GetCurrent.Name.ToLower.StartsWith("vendor\") Then MessageBox.Show(ex.ToString)
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' This runs on every path, including the early Exit Sub after a refused password
            ' change.
            FormBusy(True)
            SetRights()
        End Try
    End Sub  'end load links

    ''' <summary>
    ''' Each filled result row is written at _Row, and _Row then moves down one. Empty rows,
    ''' including unused ones still Nothing, are passed to UpdateSpread as "delete". Any error here
    ''' is ignored.
    ''' </summary>
    Protected Overrides Sub BackgroundWorker1RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Try
            Dim ResultArray(,) As String
            ResultArray = CType(e.Result, String(,))
            For Count As Integer = 0 To ResultArray.GetUpperBound(0)
                If ResultArray(Count, 0) = "" Then
                    UpdateSpread("", "delete")
                Else
                    UpdateSpread(ResultArray(Count, 0), ResultArray(Count, 1))
                    _Row += 1
                End If
            Next
        Catch ex As System.Exception

        End Try
    End Sub

    Protected Overrides Sub BackgroundWorker1DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        ' Three rows of text and link keyword. The keywords "maintenance" and "UPDATE" are the
        ' ones LinkClick handles.
        Dim Result(2, 1) As String
        Dim Row As Integer = 0
        Try
            'check database size express'
            Dim rslt As DataSet
            rslt = _BusLayer.GetDataSetAsync(SU.Procedures.Process.DatabaseInfo.ToString, Nothing)
            ' The size warning applies only to an Express Edition server.
            If EVDEREL.EVDERELStrings.StringValue(rslt, "Edition").StartsWith("Express Edition", StringComparison.CurrentCultureIgnoreCase) Then
                ' Example: a _DbSize of 9,800,000,000 gives about 0.913, which is over 0.9, so the
                ' row reads "Database at 91% of maximum size."
                If (_DbSize / 10737418240) > 0.9 Then
                    Result(Row, 0) = "Database at " & CInt((_DbSize / 10737418240) * 100).ToString & "% of maximum size."
                    Result(Row, 1) = ""
                    Row += 1
                End If
            End If
            ' The reindex suggestion needs update permission and at least five fragmented tables.
            If _CheckForUpdates AndAlso EVDEREL.EVDERELNumbers.IntegerValue(rslt, "FragmentationTableCount") >= 5 Then
                Result(Row, 0) = "Reindex Database"
                Result(Row, 1) = "maintenance"
                Row += 1
            End If
        Catch ex As System.Exception
            Result(Row, 0) = "unable to check for updates"
            ' Only supervisors, database administrators and GodMode users get the UPDATE link on
            ' the failure row.
            If SystemSettings.Supervisor = True Or SystemSettings.DatabaseAdministrator = True Or SystemSettings.GodMode = True Then
                Result(Row, 1) = "UPDATE"
            End If
            Row += 1
        End Try
        ' The result is set even after an exception, so the completed handler still gets an array.
        e.Result = Result
    End Sub

    ''' <summary>
    ''' Returns the web service result. On success with an update waiting, it becomes error 0 with
    ''' the message "update available". An exception is turned into the business layer's message.
    ''' </summary>
    Private Function CheckForUpdates() As NortaNix.UpdateResults
        Dim rslt As NortaNix.UpdateResults
        rslt = New NortaNix.UpdateResults(0, "")
        Try
            Dim Updater As CalleRix.Updater
            Updater = New CalleRix.Updater(_BusLayer, My.Application.Info.Version, _DbSize)
            Try
                rslt = Updater.InitWS("Check for Updates")
                If rslt.ErrorNumber = 0 AndAlso Updater.CheckForUpdates("SAS SQL") Then
                    rslt = New NortaNix.UpdateResults(0, "update available")
                End If
            Finally
                Updater.Dispose()
            End Try
        Catch ex As System.Exception
            Return _BusLayer.SystemExceptionMessage(ex, False)
        End Try
        Return rslt
    End Function

    Private Sub GetUpdate()
        Dim Updater As CalleRix.Updater
        Dim rslt As NortaNix.UpdateResults
        Try
            Updater = New CalleRix.Updater(_BusLayer, My.Application.Info.Version, _DbSize)
            ' The same Updater is handed to the transfer manager, and it is disposed only after
            ' the dialog closes.
            rslt = Updater.InitWS("Get Update")
            If rslt.ErrorNumber = 0 Then 'show trans manager
                Dim Trans As New CalleRix.frmTransferManager
                Trans.CallingProgram = "SAS SQL"
                Trans.Updater = Updater
                Try
                    ' Downloads are saved to the TEMP folder. The startup folder is used only if
                    ' reading TEMP throws.
                    Trans.SaveLocation = System.Environment.GetEnvironmentVariable("TEMP")
                Catch ex As System.Exception
                    Trans.SaveLocation = Application.StartupPath
                End Try
                Trans.ShowDialog(Me)
                Dim UpdateFilePath As String = Trans.DownloadedFile
                Trans.Dispose()
                Updater.Dispose()
                If UpdateFilePath <> "" Then
                    ' Installing needs a Yes and a successful close of all other forms. The
                    ' installer is then started and the menu closes.
                    If MessageBox.Show("Download complete. Do you want to install now?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes AndAlso CloseAllFormsCancel() = False Then
                        System.Diagnostics.Process.Start(UpdateFilePath)
                        FormClose(False)
                    Else
                        MessageBox.Show("The update file is located in " & System.IO.Path.GetDirectoryName(UpdateFilePath) & ". When ready, run the " & System.IO.Path.GetFileName(UpdateFilePath) & " to install.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            Else
                Updater.Dispose()
                MessageBox.Show(rslt.ResultMessage, NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As System.Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Takes a backup that requires a share path and uploads it. If the backup is cancelled, the
    ''' user may pick another file instead. Without a file to upload, an error message is shown.
    ''' </summary>
    Private Sub UploadDataBase()
        Try
            Dim bu As New frmSuBackup
            bu.FormPermission = SU.LookUpValues.PermissionTypes.Full
            bu.SharePathRequired = True
            bu.BackupComment = "Backup for Upload"
            bu.ShowDialog(Me)
            ' The backup dialog can leave the menu behind other windows, so it is brought back to
            ' the front.
            Me.BringToFront()
            Dim FileToUpload As String = ""
            If bu.FormCanceled Then
                If MessageBox.Show("Backup was canceled. Would you like to choose a different file to upload?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Dim getFile As New System.Windows.Forms.OpenFileDialog
                    getFile.Title = "Select File to Upload"
                    If getFile.ShowDialog = Windows.Forms.DialogResult.OK Then
                        FileToUpload = getFile.FileName
                    End If
                    getFile.Dispose()
                End If
            ElseIf bu.BackupSucessfull Then
                FileToUpload = bu.BackupFullName
            End If
            bu.Dispose()
            If FileToUpload <> "" Then
                Dim Updater As CalleRix.Updater
                Dim rslt As NortaNix.UpdateResults
                Updater = New CalleRix.Updater(_BusLayer, My.Application.Info.Version, _DbSize)
                rslt = Updater.InitWS("Upload Database")
                If rslt.ErrorNumber = 0 Then 'show trans manager
                    Dim Upload As New CalleRix.frmUpload
                    Upload.CallingProgram = "SAS SQL"
                    Upload.Updater = Updater
                    Upload.UploadFilePath = FileToUpload
                    ' The upload form is shown modeless and keeps the Updater, so the Updater is
                    ' not disposed here.
                    Upload.Show(Me)
                Else
                    Updater.Dispose()
                    MessageBox.Show(rslt.ResultMessage, NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("You must have a successful backup to continue.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As System.Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Function VersionFormatted() As String
        Return My.Application.Info.Version.Major.ToString.PadLeft(2, "0"c) & "." & _
                My.Application.Info.Version.Minor.ToString.PadLeft(2, "0"c) & "." & _
                My.Application.Info.Version.Build.ToString.PadLeft(2, "0"c) & "." & _
                My.Application.Info.Version.Revision.ToString.PadLeft(2, "0"c)
    End Function

    Protected Overrides Sub RefreshScreen()
        Try
            ' Clearing RefreshedChannel makes the feed reload. Errors during the refresh are
            ' ignored.
            RefreshedChannel = False 'reset the feed
            _LastRefresh = Date.Today
            LoadWelcomeScreen()
            RSSFooter()
            ' The channel is refreshed only when _RSS is set.
            If _RSS = True Then RefreshChannel()

        Catch ex As Exception
        End Try
    End Sub

End Class
