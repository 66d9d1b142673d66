Option Compare Text
Option Strict On
Option Explicit On

Imports JalnoRen.Business

Namespace My
    Partial Friend Class MyApplication
        ''' <summary>
        ''' Runs once at startup. It copies the command-line switches into NortaNix.SystemSettings
        ''' and stores the backup paths and server name through dsSavedSettings. It then builds
        ''' CustomerID and, if no server was given, uses the saved one.
        ''' </summary>
        Private Sub MyApplication_Startup(ByVal sender As Object, _
         ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) _
         Handles Me.Startup
            Try
                ' The log path is set before any switch is parsed, so it is already in place when
                ' a later step fails and is logged.
                NortaNix.SystemSettings.ErrorLogFile = IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "ErrorLog.txt")
                My.Application.DoEvents()
                ' Stays empty unless /CUST: is given. After the loop it becomes the prefix of
                ' CustomerID.
                Dim strCustKey As String = ""
                Dim dsSettings As dsSavedSettings = New dsSavedSettings

                ' Arguments are handled in command-line order, and ones matching no prefix are
                ' ignored. A repeated switch such as /DB: leaves the last value given.
                For Each s As String In e.CommandLine
                    ' StartsWith is case-sensitive, so switch prefixes must be uppercase. Each
                    ' Substring offset equals its prefix length.
                    If s.StartsWith("/USER:") Then
                        ' A non-numeric value makes CInt throw, which skips the remaining switches
                        ' and the saved-server fallback.
                        NortaNix.SystemSettings.CurrentUserKey = CInt(s.Substring(6).Trim)
                    ElseIf s.StartsWith("/USRID:") Then
                        NortaNix.SystemSettings.CurrentUserID = s.Substring(7).Trim
                    ElseIf s.StartsWith("/USRNM:") Then
                        NortaNix.SystemSettings.CurrentUserName = s.Substring(7).Trim
                    ElseIf s.StartsWith("/BKPSHR:") Then
                        Dim strServer As String = s.Substring(8).Trim()
                        dsSettings.SaveSetting(dsSavedSettings.Fields.BackupSharePath, strServer)
                    ElseIf s.StartsWith("/BKPCOPY:") Then
                        dsSettings.SaveSetting(dsSavedSettings.Fields.BackupCopyPath, _
                                               s.Substring(9).Trim())
                    ElseIf s.StartsWith("/CUST:") Then
                        strCustKey = s.Substring(6).Trim()
                        ' CLng throws on a non-numeric key, so parsing stops here and CustomerID
                        ' is never built.
                        NortaNix.SystemSettings.CustomerKey = CLng(strCustKey)
                    ElseIf s.StartsWith("/DB:") Then
                        NortaNix.SystemSettings.DatabaseName = s.Substring(4).Trim()
                    ElseIf s.StartsWith("/SVR:") Then
                        NortaNix.SystemSettings.ServerName = s.Substring(5).Trim()
                        ' A blank /SVR: is not saved, so the earlier saved server is kept.
                        If NortaNix.SystemSettings.ServerName <> "" Then
                            dsSettings.SaveSetting(dsSavedSettings.Fields.ServerName, _
                                                   NortaNix.SystemSettings.ServerName)
                        End If
                    ElseIf s.StartsWith("/STARTUP:") Then
                        ' The exact text "BulkUpdate" is what lets a later /FILENAME: switch take
                        ' effect.
                        NortaNix.SystemSettings.StartupSwitch = s.Substring(9).Trim()
                    ElseIf s.StartsWith("/FILENAME:") AndAlso
                            NortaNix.SystemSettings.StartupSwitch = "BulkUpdate" Then
                        ' For example, "/STARTUP:BulkUpdate /FILENAME:a.csv" gives
                        ' "BulkUpdate:a.csv". A /FILENAME: placed before /STARTUP: is ignored. A
                        ' second /FILENAME: is also ignored, because the value no longer equals
                        ' "BulkUpdate".
                        NortaNix.SystemSettings.StartupSwitch = _
                            NortaNix.SystemSettings.StartupSwitch & ":" & s.Substring(10).Trim()
                    End If
                Next

                ' Customer key "12" and login "abc" give "12abc". With no /CUST:, this is just the
                ' login.
                NortaNix.SystemSettings.CustomerID = strCustKey & NortaNix.SystemSettings.SystemLogin

                ' Runs when /SVR: was absent or blank, so a server given on the command line
                ' always wins over the saved one.
                If NortaNix.SystemSettings.ServerName = "" Then
                    NortaNix.SystemSettings.ServerName = _
                        dsSettings.GetSavedSetting(dsSavedSettings.Fields.ServerName).ToString()
                End If

                dsSettings.Dispose()
            Catch ex As Exception
                ' The exception is logged under this handler's name and not rethrown. Startup
                ' continues with whatever settings were assigned before the failure.
                NortaNix.ExceptionHandling.LogException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
            Finally
                Try
                    ' This runs in Finally so the splash screen closes even after a failure.
                    My.Application.HideSplashScreen()
                Catch ex As Exception

                End Try
            End Try
        End Sub

        Private Sub MyApplication_UnhandledException(ByVal sender As Object, _
        ByVal e As Microsoft.VisualBasic.ApplicationServices. _
        UnhandledExceptionEventArgs) Handles Me.UnhandledException
        End Sub

    End Class
End Namespace
