Imports System.Reflection
Imports JalnoRen.GUI
Imports NortaNix

' The GUI core against the SQL Server stand-in, whose database exists but holds no customer, user
' or procedure: the login, the master menu's module menus and a maintenance form opened by a menu.
Public Class CoreTests
    Implements IClassFixture(Of SqlStandIn), IDisposable

    ''' <summary>
    ''' Fixture shared across the class, so its Requests log also holds calls made by earlier tests.
    ''' </summary>
    Private ReadOnly mServer As SqlStandIn
    ''' <summary>
    ''' A new folder name for each test instance; the "N" format gives 32 hex digits with no
    ''' hyphens.
    ''' </summary>
    Private ReadOnly mDataHome As String = IO.Path.Combine(IO.Path.GetTempPath(), "gui-core-" & Guid.NewGuid.ToString("N"))

    Public Sub New(server As SqlStandIn)
        mServer = server
        ' The logins file lives under the user's application data: a fresh, empty one per test.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", mDataHome)
        ' Dispose sets this back to False rather than to an earlier value.
        SystemSettings.WebLogin = True
        SystemSettings.ServerName = "127.0.0.1," & server.Port
        SystemSettings.DatabaseName = "SASTest"
        SystemSettings.connectionString = server.ConnectionString
    End Sub

    ''' <summary>
    ''' OpenForms is copied to an array first, because disposing a form removes it from the
    ''' collection being walked. Clearing every form is what lets the menu tests expect a single
    ''' instance.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
            f.Dispose()
        Next
        SystemSettings.WebLogin = False
        ' The folder exists only if SaveLogin ran, hence the check before the recursive delete.
        If IO.Directory.Exists(mDataHome) Then IO.Directory.Delete(mDataHome, True)
    End Sub

    ''' <summary>
    ''' The overload is chosen by the runtime types of the arguments, so none may be Nothing; no
    ''' arguments match the parameterless method.
    ''' </summary>
    Private Shared Function Run(target As Object, method As String, ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing,
            args.Select(Function(a) a.GetType()).ToArray(), Nothing).Invoke(target, args)
    End Function

    ''' <summary>
    ''' One DoEvents lets the form's load run before the caller sets fields; the caller owns and
    ''' disposes the form.
    ''' </summary>
    Private Shared Function OpenLogin() As frmSuLogin
        Dim login As New frmSuLogin
        login.Show()
        Application.DoEvents()
        Return login
    End Function

    ''' <summary>Writes the logins file with customer 1 on the given server.</summary>
    Private Sub SaveLogin(serverName As String)
        ' Customer 1 is mapped to SASTest on the given server, and any earlier file in this folder
        ' is overwritten.
        Dim dir = IO.Path.Combine(mDataHome, "JalnoRen", "School Accounting System SQL")
        IO.Directory.CreateDirectory(dir)
        IO.File.WriteAllText(IO.Path.Combine(dir, "AllLogins.xml"),
            "<dsLogins xmlns=""http://tempuri.org/Logins.xsd""><Login><CustomerID>1</CustomerID><DatabaseName>SASTest</DatabaseName>" &
            "<ServerName>" & serverName & "</ServerName></Login></dsLogins>")
    End Sub

    ''' <summary>
    ''' No logins file is written here, so customer 1 has no known server.
    ''' </summary>
    <Fact>
    Public Sub ACustomerWithNoKnownServerSwitchesTheLoginToTheServerPanel()
        Using login = OpenLogin()
            login.txtCustomerNumber.TextBoxText = "1"
            login.txtUserID.TextBoxText = "ANN"
            login.txtPassword.TextBoxText = "secret"
            login.btnOK.PerformClick()
            Assert.True(login.grpServerInfo.Visible)
            Assert.False(login.grpLogin.Visible)
            Assert.False(login.ValidLogin)

            ' OK on the server panel takes the typed server and goes back to the login.
            login.txtServer.TextBoxText = "127.0.0.1," & mServer.Port
            login.txtDatabaseName.TextBoxText = "SASTest"
            login.btnOK.PerformClick()
            Assert.False(login.grpServerInfo.Visible)
            Assert.True(login.grpLogin.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ACustomerThatTheDatabaseDoesNotHoldIsRefusedBeforeTheUserIsChecked()
        ' Customer 1 now has the fixture's server, so the login goes on to the database, which
        ' does not hold the customer.
        SaveLogin("127.0.0.1," & mServer.Port)
        Using login = OpenLogin()
            login.txtCustomerNumber.TextBoxText = "1"
            login.txtUserID.TextBoxText = ""
            login.txtPassword.TextBoxText = "secret"
            login.btnOK.PerformClick()
            Assert.False(login.ValidLogin)
            Assert.True(login.grpLogin.Visible)
            ' Not filtered to this test's calls: the UserValidate check covers every request the
            ' shared fixture has logged.
            Dim calls = mServer.Requests().Where(Function(l) l.StartsWith("RPC ")).ToArray()
            Assert.Contains("RPC CustomerRead @Key=1", calls)
            Assert.DoesNotContain(calls, Function(l) l.StartsWith("RPC UserValidate"))
        End Using
    End Sub

    <Fact>
    Public Sub TheThirdInvalidLoginClosesTheLoginAndEachClearsThePassword()
        ' The WinForms timer keeps ticking inside the message box's modal loop, so InvalidLogin's
        ' call returns once the timer has closed the box.
        Using login = OpenLogin(), closer As New Timer With {.Interval = 100}
            ' Closes the "Invalid Login" message box that each failure shows.
            AddHandler closer.Tick, Sub()
                                        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
                                            If f IsNot login AndAlso f.Modal Then f.Close()
                                        Next
                                    End Sub
            closer.Start()
            For attempt = 1 To 3
                login.txtPassword.TextBoxText = "wrong"
                Run(login, "InvalidLogin")
                ' Attempts 1 and 2 clear the password and leave the login shown; the third hides
                ' it, so its password is not checked.
                If attempt < 3 Then Assert.Equal("", login.txtPassword.TextBoxText)
                Assert.Equal(attempt < 3, login.Visible)
            Next
            Assert.False(login.ValidLogin)
        End Using
    End Sub

    ''' <summary>
    ''' Each row pairs a Menus tool key with the menu form it opens; "RW" opens frmRwMainScreen.
    ''' </summary>
    <Theory>
    <InlineData("GL", GetType(frmGlMenu))>
    <InlineData("AP", GetType(frmAPMenu))>
    <InlineData("PR", GetType(frmPrMenu))>
    <InlineData("HR", GetType(frmHrMenu))>
    <InlineData("NG", GetType(frmNgMenu))>
    <InlineData("FA", GetType(frmFaMenu))>
    <InlineData("RW", GetType(frmRwMainScreen))>
    Public Sub TheMasterMenuOpensEachModuleMenuThroughItsMenusTool(toolKey As String, menuType As Type)
        Using master As New frmSuMasterMenu
            ' The key is passed as a String, so Run picks the String overload of MenusOpts.
            Run(master, "MenusOpts", toolKey)
            Application.DoEvents()
            Dim opened = Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType() Is menuType).ToArray()
            ' Dispose closes every form after each test, so exactly one instance is expected.
            Assert.Single(opened)
            Assert.True(opened(0).Visible)
        End Using
    End Sub

    <Fact>
    Public Sub TheMasterMenuOpensTheSystemFileMaintenanceForm()
        Using master As New frmSuMasterMenu
            ' "SystemFile" is the MaintenanceOpts key expected to open frmSuSystem.
            Run(master, "MaintenanceOpts", "SystemFile")
            Application.DoEvents()
            Dim form = Application.OpenForms.OfType(Of frmSuSystem).Single()
            Assert.True(form.Visible)
        End Using
    End Sub

End Class
