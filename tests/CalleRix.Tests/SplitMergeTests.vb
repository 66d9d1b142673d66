''' <summary>
''' Splits a 25-byte file into 10-byte chunks and merges them back, checking the chunk lengths, that
''' the source and the chunks are deleted, and the error for a missing chunk. Split writes data.bin
''' into a fresh work folder, splits it with DeleteFileAfterSplit set, and expects an empty
''' completion message. xUnit makes a new instance for each test, so each test gets its own folder,
''' which Dispose removes.
''' </summary>
Public Class SplitMergeTests
    Implements IDisposable

    Private ReadOnly mWork As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "splitmerge-" & Guid.NewGuid().ToString("N"))).FullName

    Private Function Split(bytes As Byte()) As Global.CalleRix.SplitMerge
        Dim file = Path.Combine(mWork, "data.bin")
        IO.File.WriteAllBytes(file, bytes)
        Dim sm As New Global.CalleRix.SplitMerge With {.FileName = file, .OutputPath = Directory.CreateDirectory(Path.Combine(mWork, "chunks")).FullName, .ChunkSize = 10, .DeleteFileAfterSplit = True}
        Dim reported As String = Nothing
        AddHandler sm.FileSplitCompleted, Sub(message) reported = message
        sm.SplitFile()
        ' The handler must have run by the time SplitFile returns, and an empty message is what
        ' this test takes as a successful split.
        Assert.Equal("", reported)
        Return sm
    End Function

    <Fact>
    Public Sub SplitLeavesTheLastChunkShorterAndMergeRestoresTheFile()
        Dim data = Enumerable.Range(0, 25).Select(Function(i) CByte(i)).ToArray()
        Dim sm = Split(data)
        Assert.False(File.Exists(sm.FileName))
        ' Chunk names end in "1of3" to "3of3", so sorting by name gives chunk order; 25 bytes at
        ' 10 per chunk give 10, 10 and 5.
        Assert.Equal({10L, 10L, 5L}, Directory.GetFiles(sm.OutputPath).OrderBy(Function(f) f).Select(Function(f) New FileInfo(f).Length))
        sm.DeleteFilesAfterMerge = True
        sm.MergeFile()
        Assert.Equal("", sm.getError)
        Assert.Equal(data, File.ReadAllBytes(sm.FileName))
        Assert.Empty(Directory.GetFiles(sm.OutputPath))
    End Sub

    <Fact>
    Public Sub MergeReportsAMissingChunkAndWritesNothing()
        Dim sm = Split(New Byte(24) {})
        ' New Byte(24) {} is 25 bytes, which makes three chunks. The split already deleted
        ' data.bin, so the merge's error must name the missing last chunk and leave no file
        ' behind.
        File.Delete(Path.Combine(sm.OutputPath, "data.bin.3of3"))
        sm.MergeFile()
        Assert.Contains("3 of 3", sm.getError)
        Assert.False(File.Exists(sm.FileName))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(mWork, True)
    End Sub
End Class
