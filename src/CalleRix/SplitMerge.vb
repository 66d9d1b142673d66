Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>
''' Splits a file into chunk files in OutputPath and merges them back into the file. A chunk is
''' named after the file with ".{number}of{count}" appended, so a merge can tell when one is
''' missing. The update service names its chunks the same way. Errors are reported through
''' getError, not thrown.
''' </summary>
Friend Class SplitMerge

    ''' <summary>Raised when SplitFile ends, also when it failed or its thread was aborted.</summary>
    Friend Event FileSplitCompleted(ByVal ErrorMessage As String)

    Private _Error As String = ""
    Private _Chunks As New List(Of String)

    Friend Property FileName As String
    Friend Property OutputPath As String
    Friend Property ChunkSize As Integer = 1000000
    Friend Property DeleteFileAfterSplit As Boolean
    Friend Property DeleteFilesAfterMerge As Boolean

    Friend ReadOnly Property getError As String
        Get
            Return _Error
        End Get
    End Property

    ''' <summary>The file's own name; the callers join paths with "\".</summary>
    Private ReadOnly Property ShortName As String
        Get
            Return FileName.Substring(FileName.LastIndexOfAny({"\"c, "/"c}) + 1)
        End Get
    End Property

    Friend Sub SplitFile()
        _Error = ""
        _Chunks.Clear()
        Try
            Using reader As New BinaryReader(File.OpenRead(FileName))
                Dim count As Integer = CInt(Math.Max(1, Math.Ceiling(reader.BaseStream.Length / ChunkSize)))
                For i As Integer = 1 To count
                    Dim chunk As String = Path.Combine(OutputPath, ShortName & "." & i & "of" & count)
                    File.WriteAllBytes(chunk, reader.ReadBytes(ChunkSize))
                    _Chunks.Add(chunk)
                Next
            End Using
            If DeleteFileAfterSplit Then File.Delete(FileName)
        Catch ex As Threading.ThreadAbortException
            _Error = "Thread Aborted"
            RaiseEvent FileSplitCompleted(_Error)
            Return
        Catch ex As Exception
            _Error = ex.Message
        End Try
        RaiseEvent FileSplitCompleted(_Error)
    End Sub

    Friend Sub MergeFile()
        _Error = ""
        Try
            Dim pattern As New Regex("^" & Regex.Escape(ShortName) & "\.(\d+)of(\d+)$", RegexOptions.IgnoreCase)
            Dim parts As New SortedList(Of Integer, String)
            Dim count As Integer = 0
            For Each chunk As String In Directory.GetFiles(OutputPath)
                Dim m As Match = pattern.Match(Path.GetFileName(chunk))
                If m.Success Then
                    count = CInt(m.Groups(2).Value)
                    parts(CInt(m.Groups(1).Value)) = chunk
                End If
            Next
            If count = 0 Then Throw New FileNotFoundException("No chunks of " & ShortName & " in " & OutputPath)
            For i As Integer = 1 To count
                If Not parts.ContainsKey(i) Then Throw New FileNotFoundException("Chunk " & i & " of " & count & " of " & ShortName & " is missing")
            Next
            Using target As FileStream = File.Create(FileName)
                For Each chunk As String In parts.Values
                    Dim bytes As Byte() = File.ReadAllBytes(chunk)
                    target.Write(bytes, 0, bytes.Length)
                Next
            End Using
            _Chunks = New List(Of String)(parts.Values)
            If DeleteFilesAfterMerge Then DeleteTempFiles()
        Catch ex As Exception
            _Error = ex.Message
        End Try
    End Sub

    ''' <summary>Deletes the chunk files of the last split or merge.</summary>
    Friend Sub DeleteTempFiles()
        For Each chunk As String In _Chunks
            If File.Exists(chunk) Then File.Delete(chunk)
        Next
        _Chunks.Clear()
    End Sub

End Class
