' Starts the update service stand-in (stubs/UpdateService) on a free port in a folder of its own,
' and points CalleRix's service setting at it.
Public NotInheritable Class UpdateStandIn
    Implements IDisposable

    Private ReadOnly mProcess As Process
    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "callerix-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Dim dir = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until File.Exists(Path.Combine(dir.FullName, "JalnoRen.sln"))
            dir = dir.Parent
        Loop
        Dim exe = Path.Combine(dir.FullName, "stubs", "UpdateService", "bin", "Debug", "UpdateServiceStandIn.exe")
        Directory.CreateDirectory(Root)
        Dim info As New ProcessStartInfo("mono", $"""{exe}"" --port 0 --root ""{Root}""") With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        mProcess = Process.Start(info)
        Dim line = mProcess.StandardOutput.ReadLine()
        Dim port = CInt(line.Substring(line.LastIndexOf(" "c) + 1))
        Global.CalleRix.My.MySettings.Default("JalnoRen_CalleRix_Updater3_Updater") = $"http://127.0.0.1:{port}/updater3/updater.asmx"
    End Sub

    ''' <summary>Offers a file as an update of the application at the version.</summary>
    Public Sub AddUpdate(application As String, version As String, fileName As String, bytes As Byte())
        Dim folder = Directory.CreateDirectory(Path.Combine(Root, "updates", application, version)).FullName
        File.WriteAllBytes(Path.Combine(folder, fileName), bytes)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not mProcess.HasExited Then mProcess.Kill()
        mProcess.Dispose()
        Directory.Delete(Root, True)
    End Sub
End Class
