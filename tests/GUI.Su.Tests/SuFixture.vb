Imports System.Reflection

''' <summary>
''' Points the program at the SQL Server stand-in as the login does, calls the forms' own handlers,
''' and answers modal windows so that nothing blocks.
''' </summary>
Public Class SuFixture
    Implements IDisposable

    Public ReadOnly Sql As New SqlStandIn

    Public Sub New()
        ' LogException throws instead of showing its modal error form.
        SystemSettings.WebLogin = True
        SystemSettings.ServerName = "127.0.0.1," & Sql.Port
        SystemSettings.DatabaseName = "SASTest"
        SystemSettings.connectionString = Sql.ConnectionString
        SystemSettings.connectionMaster = Sql.ConnectionString
        SystemSettings.CurrentUserKey = 7
        SystemSettings.CurrentUserID = "clerk"
        SystemSettings.CurrentUserName = "Clerk"
        SystemSettings.Supervisor = False
        SystemSettings.DatabaseAdministrator = False
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
            f.Dispose()
        Next
        SystemSettings.WebLogin = False
        SystemSettings.Supervisor = False
        SystemSettings.CurrentUserKey = 0
        Sql.Dispose()
    End Sub

    ''' <summary>Calls a form's own member; an error that the empty database causes is left to the caller's check.</summary>
    Public Shared Function Run(target As Object, method As String, ParamArray args() As Object) As Object
        Dim t = target.GetType()
        Dim m As MethodInfo = Nothing
        Do While m Is Nothing
            m = t.GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly, Nothing,
                            args.Select(Function(a) a.GetType()).ToArray(), Nothing)
            t = t.BaseType
        Loop
        Try
            Run = m.Invoke(target, args)
        Catch ex As TargetInvocationException When TypeOf ex.GetBaseException() Is SqlClient.SqlException
        End Try
        Application.DoEvents()
    End Function

    Public Shared Function Opened(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault()
    End Function

    ''' <summary>Fails, listing what reached the host, unless a call starts with the text.</summary>
    Public Sub Expect(callStart As String)
        Dim calls = Sql.Requests().Where(Function(l) l.StartsWith("RPC ") AndAlso Not l.StartsWith("RPC spsuSystemLogInsert") AndAlso Not l.StartsWith("RPC spsuFormActivity")).ToArray
        Assert.True(calls.Any(Function(l) l.StartsWith("RPC " & callStart)), callStart & " not in:" & vbLf & String.Join(vbLf, calls))
    End Sub

    ''' <summary>Answers each modal window that opens while the returned timer runs; lists the forms and message texts seen.</summary>
    Public Shared Function AnswerModals(answer As DialogResult, ByRef timer As Timer) As List(Of String)
        Dim shown As New List(Of String)
        timer = New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
                                       If f.IsDisposed OrElse Not f.Modal OrElse Not f.Visible Then Continue For
                                       shown.Add(If(CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)?.GetValue(f)), f.GetType().Name))
                                       Try
                                           f.DialogResult = answer
                                       Catch ex As ObjectDisposedException
                                       End Try
                                   Next
                               End Sub
        timer.Start()
        Return shown
    End Function
End Class
