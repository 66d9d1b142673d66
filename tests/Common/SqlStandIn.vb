' Starts the SQL Server stand-in (stubs/SqlServer) on a free port for a test class and reads what reached it.
Public NotInheritable Class SqlStandIn
    Implements IDisposable

    Private ReadOnly mProcess As Process
    Public ReadOnly Port As Integer
    Public ReadOnly LogFile As String = IO.Path.GetTempFileName()

    ''' <summary>
    ''' Walks up from the test's base directory to the folder that holds JalnoRen.sln. When none
    ''' does, dir ends as Nothing and reading FullName throws.
    ''' </summary>
    Public Shared ReadOnly Property RepositoryRoot As String
        Get
            Dim dir = New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            Do Until dir Is Nothing OrElse IO.File.Exists(IO.Path.Combine(dir.FullName, "JalnoRen.sln"))
                dir = dir.Parent
            Loop
            Return dir.FullName
        End Get
    End Property

    Public Sub New()
        Dim exe = IO.Path.Combine(RepositoryRoot, "stubs", "SqlServer", "bin", "Debug", "SqlServerStandIn.exe")
        Dim info As New ProcessStartInfo("mono", $"""{exe}"" --port 0 --log ""{LogFile}""") With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        mProcess = Process.Start(info)
        Dim line = mProcess.StandardOutput.ReadLine()
        Port = CInt(line.Substring(line.LastIndexOf(" "c) + 1))
    End Sub

    Public ReadOnly Property ConnectionString As String
        Get
            Return $"Data Source=127.0.0.1,{Port};Initial Catalog=SASTest;User ID=AppUser;Password=test;Pooling=false"
        End Get
    End Property

    ''' <summary>The requests recorded so far, one line each.</summary>
    Public Function Requests() As String()
        Using s As New IO.FileStream(LogFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite), r As New IO.StreamReader(s)
            Return r.ReadToEnd().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not mProcess.HasExited Then mProcess.Kill()
        mProcess.Dispose()
        IO.File.Delete(LogFile)
    End Sub
End Class
