Imports System.Collections.ObjectModel
Imports Microsoft.VisualBasic.ApplicationServices
Imports NortaNix
Imports DatabaseUtilities

' The Database Utilities program's jobs, run through its own forms against the SQL Server stand-in.
Public Class DatabaseUtilitiesTests
    Implements IClassFixture(Of SqlStandIn), IDisposable

    Private ReadOnly mSql As SqlStandIn
    Private ReadOnly mSettingsHome As String = IO.Path.Combine(IO.Path.GetTempPath(), "dbutil-tests-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly mDialogs As New DialogAnswerer

    Public Sub New(sql As SqlStandIn)
        mSql = sql
        ' The saved settings (SavedSettings.xml) go to a folder of this test, not the user's.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", mSettingsHome)
        SystemSettings.ServerName = "127.0.0.1," & sql.Port
        SystemSettings.DatabaseName = "SASTest"
        ' The connections are the program's own to set; each test begins as a start does, without them.
        SystemSettings.connectionString = ""
        SystemSettings.connectionMaster = ""
        SystemSettings.OverrideConnectionString = ""
        SystemSettings.Developer = False
        SystemSettings.F5Key = False
        SystemSettings.CustomerKey = 12
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mDialogs.Dispose()
        For Each f In Application.OpenForms.Cast(Of Form)().ToArray()
            f.Dispose()
        Next
        If IO.Directory.Exists(mSettingsHome) Then IO.Directory.Delete(mSettingsHome, True)
    End Sub

    Private Function RequestsAfter(count As Integer) As String()
        Return mSql.Requests().Skip(count).ToArray()
    End Function

    Private Shared Sub Pump()
        For i = 1 To 20
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Next
    End Sub

    ''' <summary>Reads the switches as the program's start does (MyApplication's Startup), before its main form opens.</summary>
    Private Shared Sub Start(ParamArray args As String())
        SystemSettings.ServerName = ""
        SystemSettings.StartupSwitch = ""
        GetType(WindowsFormsApplicationBase).GetMethod("OnStartup", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
            Invoke(New DatabaseUtilities.My.MyApplication, {New StartupEventArgs(New ReadOnlyCollection(Of String)(args))})
    End Sub

    ''' <summary>
    ''' The utilities' load points the connections at the server's functions database (this same call) before
    ''' its tabs work; bulk-update mode skips it, and the stand-in refuses the backup search that ends the load.
    ''' </summary>
    Private Shared Sub ConnectAsTheUtilitiesLoadDoes()
        Dim functions As New JalnoRen.Business.Functions
        functions.Evderel_Functions("", "", "Data Source=" & SystemSettings.ServerName & ";Initial Catalog=EVDEREL_FUNCTIONS;" & functions.FileNameGenerator("AppUser"))
    End Sub

    ''' <summary>Opens the utilities screen in bulk-update mode, which loads without the server's backup list.</summary>
    Private Function OpenBulkUpdate() As frmSuDbUtilities
        Dim file = IO.Path.Combine(mSettingsHome, "bulk.xml")
        IO.Directory.CreateDirectory(mSettingsHome)
        IO.File.WriteAllText(file,
            "<Databases>" &
            "<Database><DatabaseName>SU_12_North</DatabaseName><ConnectionString>" & mSql.ConnectionString & ";Initial Catalog=EVDEREL_Functions;</ConnectionString><BackupPath>" & mSettingsHome & "</BackupPath></Database>" &
            "<Database><DatabaseName>SU_7_South</DatabaseName><ConnectionString>x</ConnectionString><BackupPath>y</BackupPath></Database>" &
            "</Databases>")
        Dim frm As New frmSuDbUtilities With {.UpdateFile = file}
        frm.Show()
        Pump()
        Return frm
    End Function

    ''' <summary>Clicks the toolbar button of the tool with this key, as the user does.</summary>
    Private Shared Function ClickTool(parent As Control, key As String) As Boolean
        For Each c As Control In parent.Controls
            Dim item = If(TryCast(c, ToolStrip)?.Items.Cast(Of ToolStripItem)().FirstOrDefault(
                Function(i) TypeOf i.Tag Is Infragistics.Win.UltraWinToolbars.ToolBase AndAlso CType(i.Tag, Infragistics.Win.UltraWinToolbars.ToolBase).Key = key), Nothing)
            If item IsNot Nothing Then item.PerformClick()
            If item IsNot Nothing OrElse ClickTool(c, key) Then Return True
        Next
        Return False
    End Function

    <Fact>
    Public Sub StartupRoutesEachSwitchToItsScreen()
        For Each route In {("update", GetType(frmSuUpdate), ""), ("utilities", GetType(frmSuDbUtilities), "utilities"),
                           ("Maintenance", GetType(frmSuDbUtilities), "maintenance"),
                           ("BulkUpdate:/data/list.xml", GetType(frmSuDbUtilities), "")}
            SystemSettings.StartupSwitch = route.Item1
            mDialogs.Opened.Clear()
            Dim startup As New frmSuStartup
            startup.Show()
            ' The utilities screen closes itself once its server prompt is answered blank: it is among the windows open then.
            Dim opened = Application.OpenForms.Cast(Of Form)().Union(mDialogs.Opened).Single(Function(f) f.GetType() Is route.Item2)
            Assert.True(startup.IsDisposed)
            If TypeOf opened Is frmSuDbUtilities Then
                Assert.Equal(route.Item3, CType(opened, frmSuDbUtilities).StartupTab)
                Assert.Equal(If(route.Item1.StartsWith("Bulk"), "/data/list.xml", ""), CType(opened, frmSuDbUtilities).UpdateFile)
            End If
            opened.Dispose()
        Next

        ' Any other switch asks for the password; a wrong one is refused and asked again, a blank one ends the program.
        SystemSettings.StartupSwitch = ""
        mDialogs.InputAnswers.Enqueue("123456")
        Dim prompt As New frmSuStartup
        prompt.Show()
        Assert.Contains(mDialogs.Seen, Function(d) d.Contains("Invalid password."))
        Assert.Equal(2, mDialogs.Seen.Where(Function(d) d.Contains("Enter password")).Count())
        Assert.Empty(Application.OpenForms.Cast(Of Form)().OfType(Of frmSuDbUtilities)())
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub UtilitiesStartSearchesTheServersBackupsBeforeItsRefusal()
        ' The README's start; the server refuses the search (no procedure), so its name is asked again: a blank answer ends.
        Start("/SVR:127.0.0.1," & mSql.Port, "/STARTUP:utilities", "/USER:1", "/CUST:1", "/DB:SAS")
        Dim before = mSql.Requests().Length
        Call New frmSuStartup().Show()
        Dim until = Date.Now.AddSeconds(10)
        Do Until mDialogs.Seen.Any(Function(d) d.Contains("Enter server name:")) OrElse Date.Now > until
            Pump()
        Loop
        Assert.Contains("RPC spBackupsSearch", RequestsAfter(before))
        Assert.DoesNotContain(mDialogs.Seen, Function(d) d.StartsWith("Application Error"))
        Assert.Contains(mDialogs.Seen, Function(d) d.Contains("Enter server name:"))
        Pump()
        Assert.Empty(Application.OpenForms.OfType(Of frmSuDbUtilities)())
    End Sub

    <Fact>
    Public Sub StartupSwitchesSetTheSessionAndKeepTheSavedServer()
        Start({"/SVR:sql01", "/CUST:12", "/DB:SU_12_North", "/STARTUP:BulkUpdate", "/FILENAME:list.xml"})
        Assert.Equal("sql01", SystemSettings.ServerName)
        Assert.Equal("SU_12_North", SystemSettings.DatabaseName)
        Assert.Equal(12L, SystemSettings.CustomerKey)
        Assert.Equal("12" & SystemSettings.SystemLogin, SystemSettings.CustomerID)
        Assert.Equal("BulkUpdate:list.xml", SystemSettings.StartupSwitch)

        ' A blank /SVR: takes the server saved by the last start; /FILENAME: before /STARTUP: is ignored.
        Start({"/SVR:", "/FILENAME:list.xml", "/STARTUP:BulkUpdate"})
        Assert.Equal("sql01", SystemSettings.ServerName)
        Assert.Equal("BulkUpdate", SystemSettings.StartupSwitch)
    End Sub

    <Fact>
    Public Sub BulkUpdateListsTheFileAndTheTabsReachTheServer()
        Dim frm = OpenBulkUpdate()
        ConnectAsTheUtilitiesLoadDoes()
        Assert.Same(frm.tpUpdateDBs.Tab, frm.tcMain.SelectedTab)
        Assert.Equal({"SU_12_North", "SU_7_South"}, frm.grdDatabases.Rows.Cast(Of Infragistics.Win.UltraWinGrid.UltraGridRow)().Select(Function(r) r.Cells("DatabaseName").Text))
        Assert.All(frm.grdDatabases.Rows.Cast(Of Infragistics.Win.UltraWinGrid.UltraGridRow)(), Sub(r) Assert.False(CBool(r.Cells("Selected").Value)))

        Dim before = mSql.Requests().Length
        frm.tcMain.SelectedTab = frm.tpConnections.Tab
        frm.tcMain.SelectedTab = frm.tpHistory.Tab
        frm.tcMain.SelectedTab = frm.tpAvailableBackups.Tab
        frm.tcMain.SelectedTab = frm.tpMaintenance.Tab
        frm.txtDatabaseName.TextBoxText = "SASTest"
        frm.btnReindex.PerformClick()
        Dim calls = RequestsAfter(before)
        Assert.Contains(calls, Function(r) r.StartsWith("RPC spConnections"))
        Assert.Contains(calls, Function(r) r.StartsWith("RPC spRestoresSearch"))
        Assert.Equal(2, calls.Where(Function(r) r.StartsWith("RPC spBackupsSearch")).Count())
        ' The reindex runs in the database that the user names.
        Assert.Equal("RPC spsuDBReindexProcess", calls.SkipWhile(Function(r) r <> "LOGIN user=AppUser database=SASTest").ElementAtOrDefault(1))
        Assert.Contains(mDialogs.Seen, Function(d) d.Contains("Do you want to reindex the database?"))
    End Sub

    <Fact>
    Public Sub BulkUpdateRunsTheTickedDatabaseOnItsOwnConnection()
        Dim frm = OpenBulkUpdate()
        frm.grdDatabases.Rows(0).Cells("Selected").Value = True ' the user ticks the first database
        ' The update window stays open after the server's refusal until the user closes it.
        Dim closer As New Timer With {.Interval = 300}
        AddHandler closer.Tick, Sub()
                                    If Application.OpenForms.OfType(Of frmError)().Any() Then Return
                                    Application.OpenForms.OfType(Of frmSuUpdate)().FirstOrDefault()?.Close()
                                End Sub
        closer.Start()
        Dim before = mSql.Requests().Length
        Assert.True(ClickTool(frm, "Execute"))
        closer.Dispose()
        Dim calls = RequestsAfter(before)
        Assert.Equal("RPC spConnections @DatabaseName='SU_12_North'", calls.SkipWhile(Function(r) r <> "LOGIN user=AppUser database=EVDEREL_Functions").ElementAtOrDefault(1))
    End Sub

    <Fact>
    Public Sub RestoreNeedsACommentBeforeItAsksTheServer()
        Dim frm = OpenBulkUpdate()
        ConnectAsTheUtilitiesLoadDoes()
        Dim backup = IO.Path.Combine(mSettingsHome, "SU_12_North.bak")
        IO.File.WriteAllText(backup, "backup")
        frm.tcMain.SelectedTab = frm.tpRestore.Tab
        frm.txtShare.TextBoxText = mSettingsHome
        frm.txtRestore.TextBoxText = backup

        Dim before = mSql.Requests().Length
        Assert.True(ClickTool(frm, "Execute"))
        Assert.Empty(RequestsAfter(before))

        ' With a comment the restore first looks for users of the database (and, on this empty server, stops there).
        frm.txtComment.TextBoxText = "before the upgrade"
        Assert.True(ClickTool(frm, "Execute"))
        Assert.Equal("RPC spConnections", RequestsAfter(before).Where(Function(r) r.StartsWith("RPC ")).First())
    End Sub

    <Fact>
    Public Sub VersionUpdateReadsTheDatabaseVersionAndStopsOnItsError()
        Dim update As New clsVersionUpdate(mSql.ConnectionString & ";", mSql.ConnectionString & ";", "SASTest") With {
            .OutputProgressBar = New ProgressBar, .OutputVersion = New Label, .OutputStep = New Label}
        Dim before = mSql.Requests().Length
        Assert.False(update.ProcessDBChanges())
        Dim calls = RequestsAfter(before)
        Assert.Contains("SQL select SystemFieldValue From tsuSystemFields where SystemFieldName = 'DatabaseVersion'", calls)
        Assert.DoesNotContain(calls, Function(r) r.Contains("tsuVersions") OrElse r.Contains("spsuDBReindexProcess"))
    End Sub

End Class

''' <summary>
''' Answers the modal windows that a job opens while the test waits in it: message boxes get "Yes" (or "OK"),
''' input boxes get the next queued answer (else blank), the error form is closed. Keeps each window's texts.
''' </summary>
Friend NotInheritable Class DialogAnswerer
    Implements IDisposable

    Private WithEvents mTimer As New Timer With {.Interval = 100}
    Public ReadOnly Seen As New List(Of String)
    Public ReadOnly InputAnswers As New Queue(Of String)
    ''' <summary>The windows that were open when a window was answered.</summary>
    Public ReadOnly Opened As New HashSet(Of Form)

    Public Sub New()
        mTimer.Start()
    End Sub

    Private Sub Answer(sender As Object, e As EventArgs) Handles mTimer.Tick
        Opened.UnionWith(Application.OpenForms.Cast(Of Form)())
        For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(w) w.Modal AndAlso w.Visible).ToArray()
            If Not (f.GetType() Is GetType(Form) OrElse f.GetType().Name = "MessageBoxForm" OrElse TypeOf f Is frmError) Then Continue For
            ' Mono's message box draws its text itself (field msgbox_text); the other windows show it in controls.
            Dim message = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)?.GetValue(f)
            Seen.Add(f.Text & ": " & message & String.Join(" | ", f.Controls.Cast(Of Control)().Select(Function(c) c.Text)))
            Dim box = f.Controls.OfType(Of TextBox)().FirstOrDefault()
            If box IsNot Nothing AndAlso Not TypeOf f Is frmError Then box.Text = If(InputAnswers.Count > 0, InputAnswers.Dequeue(), "")
            Dim button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) {"Yes", "OK"}.Contains(b.Text.Replace("&", "")))
            If button IsNot Nothing AndAlso Not TypeOf f Is frmError Then button.PerformClick() Else f.Close()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mTimer.Dispose()
    End Sub
End Class
