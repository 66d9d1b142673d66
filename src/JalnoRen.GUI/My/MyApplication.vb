' Sets up a single-instance WinForms application whose main form is the master menu, and allows
' startup only after a successful login. Startup takes a startup switch from the command line and
' shows the login dialog, in settings-only mode when asked. It cancels startup if the login fails
' or anything throws. A second launch only brings the running instance forward.
Namespace My
Partial Friend Class MyApplication

	Public Sub New()
		MyBase.New(Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
		Me.IsSingleInstance = True
		Me.EnableVisualStyles = True
		Me.SaveMySettingsOnExit = True
		Me.ShutdownStyle = Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
	End Sub

	Protected Overrides Sub OnCreateMainForm()
		Me.MainForm = My.Forms.frmSuMasterMenu
	End Sub

#Region " Private Methods "

	Private Sub MyApplication_NetworkAvailabilityChanged(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.Devices.NetworkAvailableEventArgs) Handles Me.NetworkAvailabilityChanged
		If e.IsNetworkAvailable Then
			MessageBox.Show("Network is available: " & DateTime.Now.ToLongTimeString, NortaNix.SystemSettings.ApplicationTitle)
		Else
			MessageBox.Show("Network is unavailable: " & DateTime.Now.ToLongTimeString, NortaNix.SystemSettings.ApplicationTitle)
		End If
	End Sub

	Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup

		Try

			' The error log, and the EEO-5 report's template beside it, are in the program's folder.
			NortaNix.SystemSettings.ErrorLogFile = IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "ErrorLog.txt")
			For Each Item As String In e.CommandLine
				If Item.StartsWith("/STARTUP:") Then
					' Substring(9) drops the nine-character "/STARTUP:" prefix, so
					' "/STARTUP:SettingsOnly" gives "SettingsOnly"; if several arguments match,
					' the last one wins.
					NortaNix.SystemSettings.StartupSwitch = Item.Substring(9)
				End If
			Next

			Dim frmLogin As New frmSuLogin
			If NortaNix.SystemSettings.StartupSwitch = "SettingsOnly" Then frmLogin.SettingsOnly = True
			frmLogin.ShowDialog()
			' The result is read before Dispose so it is kept after the form is released.
			Dim IsValid As Boolean = frmLogin.ValidLogin
			frmLogin.Dispose()
			If Not IsValid Then
				' Cancelling here ends the application before OnCreateMainForm builds the menu.
				e.Cancel = True
			End If

		Catch ex As Exception
			NortaNix.ExceptionHandling.LogException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
			e.Cancel = True
		End Try

	End Sub

	Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
		e.BringToForeground = True
	End Sub

	Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
		' ExitApplication is left at its default, so the application still closes after logging.
		NortaNix.ExceptionHandling.LogException(e.Exception, "Unhandled Exception", "")
	End Sub

#End Region

End Class
End Namespace
