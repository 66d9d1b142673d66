Imports System.Reflection

''' <summary>
''' Points the program at the SQL Server stand-in the way the login does, and reaches the GL menu's own tool handlers.
''' </summary>
Public NotInheritable Class GlFixture
    Implements IDisposable

    Public ReadOnly Sql As New SqlStandIn

    Public Sub New()
        SystemSettings.connectionString = Sql.ConnectionString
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
