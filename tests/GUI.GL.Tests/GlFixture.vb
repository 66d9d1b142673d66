Imports System.Reflection

''' <summary>
''' Points the program at the SQL Server stand-in the way the login does, and reaches the GL menu's own tool handlers.
''' </summary>
Public NotInheritable Class GlFixture
    Implements IDisposable

    Public ReadOnly Sql As New SqlStandIn

    Public Sub New()
        SystemSettings.connectionString = Sql.ConnectionString
        SystemSettings.connectionMaster = Sql.ConnectionString
        SystemSettings.ServerName = "127.0.0.1," & Sql.Port
        SystemSettings.DatabaseName = "SASTest"
        SystemSettings.CurrentUserKey = 7
        SystemSettings.CurrentUserID = "clerk"
        SystemSettings.CurrentUserName = "Clerk"
        ' LogException throws instead of showing its modal error form.
        SystemSettings.WebLogin = True
    End Sub

    ''' <summary>Calls one of the menu's tool handlers (MaintenanceOpts, DataEntryOpts ...) with a tool key.</summary>
    Public Shared Sub MenuTool(menu As frmGlMenu, handler As String, key As Object)
        GetType(frmGlMenu).GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {key.GetType()}, Nothing).Invoke(menu, {key})
        Application.DoEvents()
    End Sub

    ''' <summary>The open form of a type, which the test closes.</summary>
    Public Shared Function OpenForm(Of T As Form)() As T
        For Each f As Form In Application.OpenForms
            If TypeOf f Is T Then Return CType(f, T)
        Next
        Return Nothing
    End Function

    Public Shared Function Invoke(target As Object, name As String, ParamArray args() As Object) As Object
        Dim types = Array.ConvertAll(args, Function(a) a.GetType())
        Dim t = target.GetType()
        Do
            Dim m = t.GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly, Nothing, types, Nothing)
            If m IsNot Nothing Then Return m.Invoke(target, args)
            t = t.BaseType
        Loop Until t Is Nothing
        Throw New MissingMethodException(target.GetType().Name, name)
    End Function

    ''' <summary>
    ''' Runs an action that opens modal windows and answers each as it shows: the program's error form and a
    ''' message box with OK, a search or other dialog with Cancel; gives the message texts and form names seen.
    ''' The action runs with the program's own error form instead of the fixture's throwing LogException: an
    ''' exception that leaves a dialog's Load or Shown (a search whose list the empty database refuses) ends
    ''' Mono's modal loop without its clean-up, which leaves the thread's application context on the disposed
    ''' dialog and the other forms disabled, so every later toolbar fails with ObjectDisposedException.
    ''' The newest window is answered first (an error form that a dialog's load opens comes before the dialog).
    ''' Given a dialog action, each other dialog gets that action once instead, when it is ready (not busy).
    ''' </summary>
    Public Shared Function AnswerModals(action As Action, Optional dialog As Action(Of Form) = Nothing) As List(Of String)
        Dim shown As New List(Of String)
        Dim acted As New HashSet(Of Form)
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       For i = Application.OpenForms.Count - 1 To 0 Step -1
                                           Dim f = Application.OpenForms(i)
                                           If f.IsDisposed OrElse Not f.Visible OrElse Not f.Modal OrElse acted.Contains(f) Then Continue For
                                           Dim text = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                           If dialog IsNot Nothing AndAlso text Is Nothing AndAlso Not TypeOf f Is frmError Then
                                               If Not f.Enabled Then Continue For
                                               shown.Add(f.GetType().Name)
                                               acted.Add(f)
                                               f.BeginInvoke(dialog, f)
                                               Exit For
                                           End If
                                           shown.Add(If(text Is Nothing, f.GetType().Name, CStr(text.GetValue(f))))
                                           f.DialogResult = If(text IsNot Nothing OrElse TypeOf f Is frmError, DialogResult.OK, DialogResult.Cancel)
                                           Exit For
                                       Next
                                   End Sub
            timer.Start()
            SystemSettings.WebLogin = False
            Try
                action()
                Application.DoEvents()
            Finally
                SystemSettings.WebLogin = True
            End Try
        End Using
        Return shown
    End Function

    Public Function Called(procedure As String) As String
        Return Array.Find(Sql.Requests(), Function(l) l.StartsWith("RPC " & procedure & " ") OrElse l = "RPC " & procedure)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For i = Application.OpenForms.Count - 1 To 0 Step -1
            Application.OpenForms(i).Dispose()
        Next
        SystemSettings.WebLogin = False
        Sql.Dispose()
    End Sub
End Class
