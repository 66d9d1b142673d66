Option Compare Text
Imports System.Configuration
Imports JalnoRen.Business
Imports NortaNix
Imports EVDEREL.EVDERELStrings
Public NotInheritable Class frmSuStartup
    ''' <summary>
    ''' Gives the splash window a fixed time to stay on top; TopMostTimerDone stops and disposes it.
    ''' </summary>
    Friend WithEvents TopmostTimer As New Timer


    ''' <summary>
    ''' Shows a wait cursor, sets the title and starts the timer, then runs Developer to set flags.
    ''' It then routes on the trimmed, lowercased startup switch, with Option Compare Text making
    ''' every comparison case-insensitive.
    ''' </summary>
    Private Sub SplashScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Application.DoEvents()
        ' Set up the dialog text at runtime according to the application's assembly information.  

        If My.Application.Info.Title <> "" Then
            ApplicationTitle.Text = My.Application.Info.Title
        Else
            ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If

        ' After 10000 ms (10 seconds) the Tick handler drops TopMost, even if no other form has
        ' opened yet.
        TopmostTimer.Interval = 10000
        TopmostTimer.Start()

        ' Must run before the Select because it can set SystemSettings.Developer, which F5Key
        ' reads and which the bulkupdate case then forces back to False.
        Developer()

        Select Case SystemSettings.StartupSwitch.Trim.ToLower
            Case "update"
                Dim frm As New frmSuUpdate
                LoadAndClose(frm)
            Case "utilities", "maintenance"
                Dim frm As New frmSuDbUtilities
                ' The tab passed on is whichever word matched, "utilities" or "maintenance".
                frm.StartupTab = SystemSettings.StartupSwitch.Trim.ToLower
                LoadAndClose(frm)
            Case "settingsonly"
                Application.Exit()

            ' Range case: any switch sorting between "bulkupdate:" and "bulkupdate:zzz" matches.
            ' Substring(11) drops the 11-character prefix, so "bulkupdate:changes.xml" gives
            ' UpdateFile "changes.xml".
            Case "bulkupdate:" To "bulkupdate:zzz"
                SystemSettings.Developer = False
                Dim frm As New frmSuDbUtilities
                frm.UpdateFile = SystemSettings.StartupSwitch.Substring(11).Trim
                LoadAndClose(frm)
            Case Else
                ' Prompts again and again until F5Key returns True, which happens once a form is
                ' opened or the user leaves the password empty; a wrong password or an exception
                ' returns False and repeats the prompt.
                Do
                Loop Until F5Key()


        End Select


    End Sub

    Protected Function F5Key() As Boolean

        Try

            Dim frm As frmSuDbUtilities

            ' Developer mode skips the password prompt entirely.
            If SystemSettings.Developer Then
                frm = New frmSuDbUtilities
                SystemSettings.F5Key = True
                F5Key = True
                LoadAndClose(frm)
                Return True
            End If

            Dim password As String
            password = InputBox("Enter password", SystemSettings.ApplicationTitle)

            Select Case password
                ' InputBox returns an empty string on Cancel as well, so cancelling exits the
                ' application and ends the loop.
                Case ""
                    Application.Exit()
                    Return True
                Case ReverseString(NumberString(Date.Today.ToString("MMddyy")))

                    SystemSettings.F5Key = True
                    frm = New frmSuDbUtilities
                    F5Key = True
                    LoadAndClose(frm)
                    Return True
                Case Else
                    ' Returning False here makes the Load loop show the prompt again.
                    MessageBox.Show("Invalid password.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
            End Select

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' First encrypts the running executable's connectionStrings section, as the installer does. It
    ''' then sets Developer only when the Windows account name starts with "su\" and GetInfo returns
    ''' True. Every exception is swallowed, which leaves Developer at its earlier value.
    ''' </summary>
    Private Sub Developer()
        Try
            Dim config As System.Configuration.Configuration = System.Configuration.ConfigurationManager.OpenExeConfiguration(System.Configuration.ConfigurationUserLevel.None)

            Dim section As ConfigurationSection = config.GetSection("connectionStrings")
            If section.SectionInformation.IsProtected = False Then
                section.SectionInformation.ProtectSection("DataProtectionConfigurationProvider")
                config.Save()
            End If


            Dim objFunctions As New Functions
            If System.Security.Principal.WindowsIdentity.GetCurrent().Name.StartsWith("su\", StringComparison.OrdinalIgnoreCase) = True AndAlso objFunctions.GetInfo Then
                SystemSettings.Developer = True
            End If

            objFunctions = Nothing

        Catch ex As Exception

        End Try



    End Sub

    ''' <summary>
    ''' Drops the splash window's topmost state right after showing the new form, so the splash
    ''' cannot cover it, and then closes the splash. On an error it resets the cursor and shows the
    ''' message before closing.
    ''' </summary>
    Private Sub LoadAndClose(ByVal frm As Form)
        Try
            frm.Show()

            TopMostTimerDone()
            Me.Close()
        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            MessageBox.Show(ex.Message, SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End Try

    End Sub

    Private Sub TopmostTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TopmostTimer.Tick
        TopMostTimerDone()
    End Sub

    ''' <summary>
    ''' Called both from the Tick handler and from LoadAndClose, whichever comes first.
    ''' </summary>
    Private Sub TopMostTimerDone()

        If Not TopmostTimer Is Nothing Then
            TopmostTimer.Stop()
            TopMost = False
            TopmostTimer.Dispose()
        End If

    End Sub

End Class
