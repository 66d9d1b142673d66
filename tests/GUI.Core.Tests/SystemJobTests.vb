Imports System.Reflection
Imports Infragistics.Win.UltraWinToolbars
Imports JalnoRen.GUI
Imports NortaNix

' The master menu's system jobs, opened through its own tool handlers against the SQL Server stand-in,
' whose empty database answers each procedure call with SQL Server's error for a missing procedure.
Public Class SystemJobTests
    Implements IClassFixture(Of SqlStandIn), IDisposable

    Private ReadOnly mServer As SqlStandIn
    Private ReadOnly mMaster As frmSuMasterMenu

    ''' <summary>
    ''' Settings are static and shared by all tests; xUnit builds a new instance per test, so this
    ''' resets them before the menu is built, and Dispose puts some back.
    ''' </summary>
    Public Sub New(server As SqlStandIn)
        mServer = server
        ' LogException throws instead of showing its modal error form.
        SystemSettings.WebLogin = True
        ' The "host,port" form is how SQL Server names a server on a given port.
        SystemSettings.ServerName = "127.0.0.1," & server.Port
        SystemSettings.DatabaseName = "SASTest"
        SystemSettings.connectionString = server.ConnectionString
        ' Key 7 is the value that the BatchChangeMonth check expects as @CurrentUserKey=7.
        SystemSettings.CurrentUserKey = 7
        SystemSettings.Supervisor = False
        SystemSettings.DatabaseAdministrator = False
        mMaster = New frmSuMasterMenu
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The list is copied into an array first, because disposing a form removes it from
        ' OpenForms while the loop is still reading it.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
            f.Dispose()
        Next
        mMaster.Dispose()
        SystemSettings.WebLogin = False
        SystemSettings.CurrentUserKey = 0
    End Sub

    ''' <summary>Calls a form's own member; an error that the empty database causes is left to the caller's check.</summary>
    Private Shared Sub Run(target As Object, method As String, ParamArray args() As Object)
        Dim t = target.GetType()
        Dim m As MethodInfo = Nothing
        ' DeclaredOnly finds only members declared on the current type, so the loop climbs the
        ' base types until one declares a match; if none does, t becomes Nothing and the next
        ' lookup throws.
        Do While m Is Nothing
            m = t.GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly, Nothing,
                            args.Select(Function(a) a.GetType()).ToArray(), Nothing)
            t = t.BaseType
        Loop
        Try
            m.Invoke(target, args)
        Catch ex As TargetInvocationException When TypeOf ex.GetBaseException() Is SqlClient.SqlException
        End Try
        ' Lets queued messages, such as a new form's Load and Shown, run before the caller checks.
        Application.DoEvents()
    End Sub

    Private Sub Utility(key As String, Optional tag As String = Nothing)
        Dim tool As New ButtonTool(key)
        ' The handler reads the tool's Tag as the module code; for example, "GL" opens the form
        ' for GL and "XX" opens nothing.
        tool.InstanceProps.Tag = tag
        Run(mMaster, "UtilitiesOpts", CType(tool, ToolBase))
    End Sub

    Private Shared Function Opened(Of T As Form)() As T
        ' Returns Nothing when no such form is open and throws if two are.
        Return Application.OpenForms.OfType(Of T)().SingleOrDefault()
    End Function

    Private Function Called(procedure As String) As String
        ' Matches a call with parameters ("RPC name " plus its arguments) or one without; the
        ' latest call wins, since the fixture's log is shared.
        Return mServer.Requests().LastOrDefault(Function(l) l.StartsWith("RPC " & procedure & " ") OrElse l = "RPC " & procedure)
    End Function

    <Fact>
    Public Sub TheActivityLogReadsEachTabFromTheHost()
        Utility("ViewLogFile")
        Dim log = Opened(Of frmSuSystemLog)()
        Assert.True(log.Visible)
        ' The form's data load, which its Load starts once the form information is read.
        Run(log, "FormLoadedDataView", True)
        Assert.NotNull(Called("CurrentUsers"))
        Try
            ' Changing the tab runs the load outside Run, so its SQL error is not wrapped by
            ' reflection and is caught directly.
            log.tcSystemLog.SelectedTab = log.tpErrorLog.Tab
        Catch ex As SqlClient.SqlException
        End Try
        Assert.NotNull(Called("SystemLog"))
    End Sub

    <Fact>
    Public Sub ChangeProcessingMonthRunsTheProcedureForTheModuleOfItsTool()
        ' A tool whose tag names no module opens nothing.
        Utility("ChangeProcessingMonth", "XX")
        Assert.Null(Opened(Of frmSuBatchChangeMonth)())

        Utility("ChangeProcessingMonth", "GL")
        Dim form = Opened(Of frmSuBatchChangeMonth)()
        Assert.Equal(SU.LookUpValues.Modules.GL, form.Module)
        ' The text 03/01/2026 is read as month/day/year; the check below expects it sent as
        ' '2026-03-01.
        form.txtNewProcessingMonth.TextBoxText = "03/01/2026"
        Run(form, "Execute")
        Assert.StartsWith("RPC BatchChangeMonth @BatchKey=0 @NewProcessingMonth='2026-03-01", Called("BatchChangeMonth"))
        Assert.EndsWith("@CurrentUserKey=7", Called("BatchChangeMonth"))
    End Sub

    <Fact>
    Public Sub UserSecurityReadsThePermissionTypesFromTheHost()
        Utility("UserSecurity")
        Assert.True(Opened(Of frmSuUserSecurity)().Visible)
        Assert.NotNull(Called("LookUpByDescriptionProcedure @Description='PermissionType'"))
    End Sub

    <Fact>
    Public Sub WebLinkOptionsOpenOnlyForASupervisorOrDatabaseAdministrator()
        Utility("WebLink")
        Assert.Null(Opened(Of frmSuWebLinkOptions)())

        ' DatabaseAdministrator stays False, so the supervisor flag alone opens the form.
        SystemSettings.Supervisor = True
        Utility("WebLink")
        Dim form = Opened(Of frmSuWebLinkOptions)()
        Assert.True(form.Visible)
        Assert.Equal(SU.LookUpValues.PermissionTypes.Allow, form.FormPermission)
    End Sub

    <Fact>
    Public Sub UserOptionsOpenOnlyForASignedInUser()
        ' A user key of 0 means no one is signed in.
        SystemSettings.CurrentUserKey = 0
        Utility("UserOptions")
        Assert.Null(Opened(Of frmSuUserOptions)())

        SystemSettings.CurrentUserKey = 7
        Utility("UserOptions")
        Assert.True(Opened(Of frmSuUserOptions)().Visible)
    End Sub

End Class
