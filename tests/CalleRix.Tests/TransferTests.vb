Imports NortaNix

''' <summary>
''' The update jobs through CalleRix's own classes against the update service stand-in. They begin
''' behind the activation check, which the service always refuses: the updater holds no token.
''' </summary>
Public Class TransferTests
    Implements IClassFixture(Of UpdateStandIn), IDisposable

    Private ReadOnly mService As UpdateStandIn
    Private ReadOnly mWork As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "callerix-work-" & Guid.NewGuid().ToString("N"))).FullName

    ''' <summary>
    ''' SystemSettings is shared by every test. CurrentUserID also goes into the download's temp
    ''' folder name.
    ''' </summary>
    Public Sub New(service As UpdateStandIn)
        mService = service
        SystemSettings.CurrentUserID = "tester"
        SystemSettings.WebLogin = True ' a logged error is thrown to the test instead of shown in a dialog
    End Sub

    Private Shared Function RandomBytes(count As Integer) As Byte()
        Dim bytes(count - 1) As Byte
        ' Seeding with the count gives the same bytes on every run for a given size.
        Call New Random(count).NextBytes(bytes)
        Return bytes
    End Function

    <Fact>
    Public Sub ActivationIsRefusedAsAnInactiveAccount()
        SystemSettings.CustomerKey = 9995
        Using updater As New Global.CalleRix.Updater(Nothing, New Version(12, 1, 0, 0), 0)
            Dim result = updater.InitWS("Get Update")
            ' The refusal comes back as error number -998, and no token is kept.
            Assert.Equal(-998, result.ErrorNumber)
            Assert.Equal("", updater.Token)
        End Using
    End Sub

    <Fact>
    Public Sub UploadSplitsTheFileIntoChunksAndTheServerMergesThem()
        Dim data = RandomBytes(2500000)
        Dim backup = Path.Combine(mWork, "backup.bak")
        File.WriteAllBytes(backup, data)
        Dim done As Boolean
        Using updater As New Global.CalleRix.Updater(), form As New Global.CalleRix.frmUpload
            updater.CustomerID = "999"
            Call New Global.CalleRix.UploadThread(backup, form, updater.WS, updater, Sub() done = True).UploadFile()
        End Using
        Assert.True(done)
        Assert.Equal(data, File.ReadAllBytes(Path.Combine(mService.Root, "uploads", "999", "backup.bak")))
    End Sub

    <Fact>
    Public Sub UpdateIsListedDownloadedInChunksAndMerged()
        Dim data = RandomBytes(2300000)
        mService.AddUpdate("SAS SQL", "12.02.00.00", "SASSetup.exe", data)
        Dim saved = Environment.CurrentDirectory
        Environment.CurrentDirectory = mWork ' the transfer manager downloads below c:\temp
        Try
            Using updater As New Global.CalleRix.Updater(Nothing, New Version(12, 1, 0, 0), 0), form As New Global.CalleRix.frmTransferManager
                updater.CustomerID = "999"
                Assert.True(updater.CheckForUpdates("SAS SQL"))
                Dim fileName = updater.GetUpdateList("SAS SQL").Tables("AvailableUpdates").Rows(0)("FileName").ToString()
                Assert.Equal("SASSetup.exe", fileName)
                Dim chunks = updater.GetChunkedFileInfoByName(fileName)
                ' Built from the file name, the customer ID and the user set in the constructor,
                ' e.g. "c:\temp\tmp_SASSetup.exe_999_tester". GetFullPath resolves it against the
                ' current directory when it is not rooted.
                Dim tempDir = Path.GetFullPath("c:\temp\tmp_" & fileName & "_" & updater.CustomerID & "_" & SystemSettings.CurrentUserID)
                Dim saveAs = Path.Combine(mWork, fileName)
                Dim done As Boolean
                ' DownloadFile runs on the test thread and uses the chunk list fetched above. done
                ' is set only by the completion callback.
                Call New Global.CalleRix.DownloadThread(tempDir, updater.Token, saveAs, fileName, form, chunks, updater.WS, updater, Sub() done = True).DownloadFile()
                Assert.True(done)
                Assert.Equal(data, File.ReadAllBytes(saveAs))
                ' Once the download has ended, no subfolder is left in the service's temp folder.
                Assert.Empty(Directory.GetDirectories(Path.Combine(mService.Root, "temp")))
            End Using
        Finally
            ' Restored in Finally so a failed assertion cannot leave later tests in the work
            ' folder.
            Environment.CurrentDirectory = saved
        End Try
    End Sub

    <Fact>
    Public Sub UpdatesWindowLoadsAndListsTheUpdates()
        mService.AddUpdate("SAS SQL", "12.03.00.00", "SASSetup.exe", RandomBytes(1000))
        Using updater As New Global.CalleRix.Updater(Nothing, New Version(12, 1, 0, 0), 0), form As New Global.CalleRix.frmTransferManager
            updater.CustomerID = "999"
            ' As the master menu's GetUpdate opens it. A logged error is thrown (WebLogin) to the window's thread handler.
            Dim errors As New List(Of Exception)
            ' With WebLogin set, a logged error is thrown on the UI thread. This handler collects
            ' such errors instead of letting them end the run, and it is removed before the
            ' asserts.
            Dim onError As Threading.ThreadExceptionEventHandler = Sub(s, e) errors.Add(e.Exception)
            AddHandler Windows.Forms.Application.ThreadException, onError
            form.CallingProgram = "SAS SQL"
            form.Updater = updater
            form.SaveLocation = mWork
            form.Show()
            ' A fixed 50 message passes, with no wait on a condition, give the window's load its
            ' time.
            For i = 1 To 50
                Windows.Forms.Application.DoEvents()
            Next
            RemoveHandler Windows.Forms.Application.ThreadException, onError
            Assert.Empty(errors)
            Assert.Contains("12.03.00.00", form.grdUpdates.Rows.Cast(Of Infragistics.Win.UltraWinGrid.UltraGridRow)().Select(Function(r) r.Cells("Version").Text))
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(mWork, True)
    End Sub
End Class
