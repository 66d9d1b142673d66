' Downloads a file that arrives as chunks, rebuilds it and moves it to a target path, reporting to
' a frmTransferManager from a worker thread. DownloadFile clears and recreates the temp folder and
' fetches each chunk listed in the chunk table through the Updater. It then calls mergeChunks and
' DownloadCleanup before invoking the completion callback. DownloadCleanup asks the web service to
' remove its temp files and deletes the local folder. It runs on success, on a failed chunk, on an
' abort and on any other exception.
Option Compare Text
Imports System.IO
Imports Microsoft.Web.Services2
Imports NortaNix.SystemSettings
Imports NortaNix.ExceptionHandling

Friend Class DownloadThread

#Region "Member Variables"

    Private _TempDir As String
    Private _SaveFileName As String
    Private _DownLoadFile As String
    Private _CallingForm As frmTransferManager
    ''' <summary>
    ''' Only the first table is read; column index 1 of each row holds the chunk file name passed to
    ''' Updater.GetFile.
    ''' </summary>
    Private _Chunks As DataSet
    Private _Token As String = ""
    Private _Updater As Updater
    Private _ws As CalleRix.Updater3.Updater
    Private callback As delDownloadCallback
#End Region

#Region "Constructor"

    Friend Sub New(ByVal TempDir As String, ByVal Token As String, ByVal SaveFileName As String, ByVal DownLoadFile As String, ByVal CallingForm As frmTransferManager, ByVal Chunks As DataSet, ByVal WebService As CalleRix.Updater3.Updater, ByVal MyUpdater As Updater, ByVal callbackDelegate As delDownloadCallback)

        ' Class level variables
        _SaveFileName = SaveFileName  ' The file to save results to
        _TempDir = TempDir          ' The temp directory to be used while processing file
        _DownLoadFile = DownLoadFile
        _CallingForm = CallingForm  ' The form initiating the thread (called from subroutine)
        _Chunks = Chunks
        _Token = Token
        _ws = WebService
        _Updater = MyUpdater
        callback = callbackDelegate
    End Sub

#End Region

#Region "Internal Methods"

    ''' <summary>
    ''' Internal class for downloading and reformatting data for import
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub DownloadFile()
        Try

            ' Change the status bar message
            _CallingForm.UpdateMessage("Download in progress")

            _CallingForm.UpdateProgressBar(0)

            ' Create the local application data directory if necessary
            If Directory.Exists(_TempDir) Then
                Try
                    Directory.Delete(_TempDir, True)
                Catch ex As Exception
                End Try
            End If

            If Not Directory.Exists(_TempDir) Then
                Directory.CreateDirectory(_TempDir)
            End If

            'get chunks
            Dim intDownloadCounter As Integer
            For Each row As DataRow In _Chunks.Tables(0).Rows
                Dim ChunkFile As String = row.Item(1)
                ' One failed chunk ends the whole download with no retry.
                If Not _Updater.GetFile(ChunkFile) Then
                    _CallingForm.UpdateMessage("Download failed")
                    _CallingForm.ResetUi()
                    'attempt cleanup
                    DownloadCleanup(_TempDir)
                    Return
                End If
                intDownloadCounter += 1
                ' The quotient is floating point and rounded to Integer on the call, so 1 of 3
                ' chunks gives 33.33 and shows 33, and the last chunk gives 100.
                _CallingForm.UpdateProgressBar(intDownloadCounter / _Chunks.Tables(0).Rows.Count * 100)
            Next

            mergeChunks(_DownLoadFile, _SaveFileName)
            DownloadCleanup(_TempDir)

            ' Update task
            If Not callback Is Nothing Then callback()

        Catch ex As Threading.ThreadAbortException
            DownloadCleanup(_TempDir)
        Catch ex As Exception
            LogException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
            _CallingForm.UpdateMessage("Download failed")
            _CallingForm.ResetUi()
            'attempt cleanup
            DownloadCleanup(_TempDir)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' The parameter hides the field of the same name, so the folder removed is the one the caller
    ''' passes; every caller here passes the field. Errors from the service call and from the delete
    ''' are swallowed, so cleanup never throws.
    ''' </summary>
    Friend Sub DownloadCleanup(ByVal _TempDir As String)
        Try
            _ws.RemoveTempFiles(_DownLoadFile, _Token, _Updater.CustomerID, CurrentUserID)
        Catch ex As Exception
        End Try
        If Directory.Exists(_TempDir) Then
            Try
                Directory.Delete(_TempDir, True)
            Catch ex As Exception
            End Try
        End If
    End Sub

#End Region

#Region "Private Methods"

    Private Shared Function ConvertStreamToByteBuffer(ByVal theStream As System.IO.Stream) As Byte()
        Try
            ' Rewinds a seekable stream so its whole content is copied; a non-seekable stream is
            ' read from its current position. Returns Nothing on any failure.
            If theStream.Position > 0 And theStream.CanSeek = True Then theStream.Position = 0

            Dim theByte As Integer
            Dim theMemStream As New IO.MemoryStream()
            theByte = theStream.ReadByte()
            Do While theByte <> -1
                theMemStream.WriteByte(CType(theByte, Byte))
                theByte = theStream.ReadByte()
            Loop

            Return theMemStream.ToArray()

        Catch e As Exception
            Return Nothing
        End Try
    End Function

    Private Sub mergeChunks(ByVal _OriginalFileName As String, ByVal destFileName As String)
        Try
            If Not Directory.Exists(_TempDir) Then
                Throw New Exception("Directory does not exist: " & _TempDir & ". Nothing to merge")
            End If

            Dim sm As New SplitMerge
            ' The merge input is named after the downloaded file inside the temp folder; the
            ' merged result at sm.FileName is then moved to destFileName.
            sm.FileName = _TempDir & "\" & _OriginalFileName
            sm.OutputPath = _TempDir
            sm.DeleteFilesAfterMerge = False
            sm.MergeFile()

            ' SplitMerge reports failure through getError rather than by throwing, so any
            ' non-empty text becomes an exception for DownloadFile's handler.
            If sm.getError <> "" Then Throw New Exception(sm.getError)

            ' Delete any existing files
            If File.Exists(destFileName) Then File.Delete(destFileName)

            ' Save the merged file back over the original file name
            File.Move(sm.FileName, destFileName)
        Catch ex As Threading.ThreadAbortException
        Catch ex As Exception
            Throw ex
        Finally
            Try
                ' Non-recursive, so it succeeds only on an empty folder; if files remain, the
                ' exception is swallowed and DownloadCleanup later removes the folder recursively.
                If Directory.Exists(_TempDir) Then Directory.Delete(_TempDir)

            Catch ex As Exception
            End Try
        End Try

    End Sub

#End Region

End Class

Friend Delegate Sub delDownloadCallback()
