Option Compare Text
Imports JalnoRen.Business
Imports SasBaseClasses
Imports NortaNix
Imports Infragistics.Win.UltraWinToolbars
Public Class frmSuUpdate
    Inherits frmMiscBase
    ''' <summary>
    ''' Callers set MultipleUpdate and MultipleStarted; when both are True, the connection checks
    ''' and the restore of EVDEREL_Updates are skipped. Succeeded becomes True only after
    ''' ProcessDBChanges succeeds in override or multiple mode.
    ''' </summary>
    Friend Property MultipleUpdate As Boolean = False
    Friend Property MultipleStarted As Boolean = False
    Friend Property Succeeded As Boolean = False
    ''' <summary>
    ''' A non-empty value replaces the backup share path from saved settings.
    ''' </summary>
    Friend Property BackupPath As String = ""


    Private Sub frmSuUpdate_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' FormLoadedDataView needs this business layer for the spConnections queries,
        ' KillConnection and RestoreDatabase.
        BusLayer = New JalnoRen.Business.SasBusiness

    End Sub

    ''' <summary>
    ''' Waits until the target database is free, restores EVDEREL_Updates from the .bak file beside
    ''' the executable, points the connections at the target and update databases, and runs
    ''' clsVersionUpdate.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

        Try
            Dim objFunction As New Functions
            If MultipleUpdate Then
                Text = "Database Version Update - " & SystemSettings.DatabaseName

            End If
            ' The pause and pool clear drop this process's own pooled connections, so
            ' spConnections does not count them as users.
            Threading.Thread.Sleep(600)
            Data.SqlClient.SqlConnection.ClearAllPools()

            If MultipleUpdate = False OrElse MultipleStarted = False Then

                Dim dView As DataView = Nothing
                ' Without an override, Evderel_Functions runs against EVDEREL_FUNCTIONS before
                ' connectionString is copied from connectionMaster. With one, the override gets
                ' the application name CNVRSN through the APP keyword.
                If SystemSettings.OverrideConnectionString = "" Then
                    objFunction.Evderel_Functions("", "", "Data Source=" & SystemSettings.ServerName & ";Initial Catalog=EVDEREL_FUNCTIONS;" & objFunction.FileNameGenerator("AppUser"))
                    SystemSettings.connectionString = SystemSettings.connectionMaster
                Else
                    SystemSettings.connectionMaster = SystemSettings.OverrideConnectionString & "APP=CNVRSN;"
                    SystemSettings.connectionString = SystemSettings.connectionMaster
                End If

                ' Checks up to three times. No rows ends the loop. The first two busy results
                ' clear pools between short pauses and retry. The third asks whether to disconnect
                ' all users: Yes calls KillConnection and moves on without checking again, and No
                ' closes the form.
                For intCount As Integer = 1 To 3

                    dView = BusLayer.GetDataView("spConnections", "@DatabaseName", SystemSettings.DatabaseName)

                    If dView.Count = 0 Then
                        Exit For
                    ElseIf intCount < 3 Then

                        Threading.Thread.Sleep(100)
                        Data.SqlClient.SqlConnection.ClearAllPools()
                        Threading.Thread.Sleep(100)
                    Else
                        If MessageBox.Show(SystemSettings.DatabaseName & " is in use. Do you want to disconnect all users?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            DirectCast(BusLayer, SasBusiness).KillConnection("", SystemSettings.DatabaseName)
                        Else
                            FormClose(False)
                            Exit Sub
                        End If


                    End If
                Next

                ' The restore target must also be free; any open connection aborts the whole
                ' update.
                dView = BusLayer.GetDataView("spConnections", "@DatabaseName", "EVDEREL_Updates")

                If dView.Count > 0 Then
                    MessageBox.Show("EVDEREL_Updates is already in use", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    FormClose(False)
                    Exit Sub
                End If

                ' The update backup must sit in the application's startup folder.
                Dim fiUpdate As New IO.FileInfo(IO.Path.Combine(Windows.Forms.Application.StartupPath, "EVDEREL_Updates.bak"))

                If fiUpdate.Exists = False Then
                    MessageBox.Show("EVDEREL_Updates is not found.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    FormClose(False)
                    Exit Sub
                End If

                Dim strBackupPath As String
                If _BackupPath = "" Then
                    Dim dsSettings As New dsSavedSettings

                    strBackupPath = dsSettings.GetSavedSetting(dsSavedSettings.Fields.BackupSharePath).ToString
                    dsSettings.Dispose()

                Else
                    strBackupPath = _BackupPath
                End If


                ' A nonzero ErrorNumber means the restore failed; the message is shown and the
                ' form closes before any version change runs.
                Dim objResults As NortaNix.UpdateResults = DirectCast(BusLayer, SasBusiness).RestoreDatabase(fiUpdate, strBackupPath, "", False)

                If objResults.ErrorNumber <> 0 Then
                    MessageBox.Show(objResults.ResultMessage, SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    FormClose(False)
                    Exit Sub

                End If
            End If

            ' Without an override, both strings are rebuilt and tagged with the current user ID as
            ' application name. With one, connectionString must be derived before connectionMaster
            ' is changed, because both replace the same EVDEREL_Functions catalog text.
            If SystemSettings.OverrideConnectionString = "" Then
                SystemSettings.connectionMaster = "Data Source=" & SystemSettings.ServerName & ";Initial Catalog=EVDEREL_Updates;" & objFunction.FileNameGenerator("FunctionUser") & "APP=" & SystemSettings.CurrentUserID & ";"
                SystemSettings.connectionString = "Data Source=" & SystemSettings.ServerName & ";Initial Catalog=" & SystemSettings.DatabaseName & ";" & objFunction.FileNameGenerator("AppUser") & "APP=" & SystemSettings.CurrentUserID & ";"
            Else
                SystemSettings.connectionString = SystemSettings.connectionMaster.Replace("Initial Catalog=EVDEREL_Functions;", "Initial Catalog=" & SystemSettings.DatabaseName & ";")
                SystemSettings.connectionMaster = SystemSettings.connectionMaster.Replace("Initial Catalog=EVDEREL_Functions;", "Initial Catalog=EVDEREL_Updates;")
            End If
            Dim objVersion As New DatabaseUtilities.clsVersionUpdate(SystemSettings.connectionString, SystemSettings.connectionMaster, SystemSettings.DatabaseName)
            ' The updater reports progress through these three controls.
            objVersion.OutputProgressBar = prbSteps
            objVersion.OutputVersion = lblVersion
            objVersion.OutputStep = lblStep

            ' If ProcessDBChanges returns False, none of the steps below run and the form simply
            ' closes. Multiple mode calls Evderel_Functions again after success. Single mode
            ' starts SAS.exe from the startup folder.
            If objVersion.ProcessDBChanges Then

                MyBase.FormLoadedDataView(FormDataIsLoaded)
                If SystemSettings.OverrideConnectionString <> "" Then
                    Succeeded = True
                ElseIf MultipleUpdate Then
                    Succeeded = True
                    objFunction.Evderel_Functions("", "", "Data Source=" & SystemSettings.ServerName & ";Initial Catalog=EVDEREL_FUNCTIONS;" & objFunction.FileNameGenerator("AppUser"))
                Else
                    ' Disposing the Process object releases only the handle; the started program
                    ' keeps running.
                    Using objBrowser As New Diagnostics.Process()
                        Dim fileToOpen As String = IO.Path.Combine(Application.StartupPath, "SAS.exe")
                        objBrowser.StartInfo.FileName = fileToOpen
                        objBrowser.Start()
                    End Using
                End If
            End If
            objFunction = Nothing
            Me.Close()

        Catch ex As Exception
            ' Errors are logged with the method name and not rethrown. Finally calls the base
            ' FormLoadedDataView whenever FormIsBusy is True, including after the early Exit Sub
            ' paths.
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            If FormIsBusy() Then MyBase.FormLoadedDataView(FormDataIsLoaded)
        End Try
    End Sub

    Protected Overrides Sub ToolBarSettings()

        MyBase.ToolBarSettings()

        ' Hides the main menu, search and record toolbars, so the form shows only the update
        ' progress.
        barMenu.Toolbars(ToolBars.mnuMain.ToString).Visible = False
        barMenu.Toolbars(ToolBars.Search.ToString).Visible = False
        barMenu.Toolbars(ToolBars.Record.ToString).Visible = False


    End Sub

End Class
