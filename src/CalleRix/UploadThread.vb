' Uploads a local file to the server in chunks from a worker thread, reporting to a frmUpload.
' UploadFile splits the file into pieces in a per-file folder under the user's local app data
' path. The SplitMerge FileSplitCompleted event then drives UploadChunks, which announces the
' chunk set, sends each piece as a DIME attachment and asks the server to merge them. The callback
' runs only after the server merge call returns; every failure instead logs or shows a message and
' resets the form's UI.
Option Compare Text
Imports System.IO
Imports System.Threading
Imports Microsoft.Web.Services2
Imports Microsoft.Web.Services2.Dime
Imports NortaNix.SystemSettings
Imports NortaNix.ExceptionHandling

Friend Class UploadThread

#Region "Member Variables"

    ''' <summary>
    ''' Declared WithEvents so sm_FileSplitCompleted receives the split result; the upload continues
    ''' from that handler, not from UploadFile.
    ''' </summary>
    Private WithEvents sm As SplitMerge
    ''' <summary>
    ''' Set by UploadFile and read by the split handler and by UploadChunks, which sends every file
    ''' the folder holds.
    ''' </summary>
    Private dirInfo As DirectoryInfo
    Private _UploadFilePath As String
    Private _CallingForm As frmUpload
    Private _OriginalFileName As String
    Private _Updater As Updater
    Private _ws As CalleRix.Updater3.Updater
    Private callback As delUploadCallback

#End Region

#Region "Constructor"

    Friend Sub New(ByVal UploadFilePath As String, ByVal CallingForm As frmUpload, ByVal WebService As CalleRix.Updater3.Updater, ByVal MyUpdater As Updater, ByVal callbackDelegate As delUploadCallback)
        ' Class level variables
        _UploadFilePath = UploadFilePath
        _CallingForm = CallingForm
        _Updater = MyUpdater
        _ws = WebService
        callback = callbackDelegate
    End Sub

#End Region

#Region "Internal Methods"

    Friend Sub UploadFile()
        Try

            _CallingForm.UpdateMessage("Splitting file for upload...")

            sm = New SplitMerge
            ' Chunk size handed to SplitMerge; the source file is kept after splitting.
            sm.ChunkSize = 1000000
            sm.DeleteFileAfterSplit = False

            ' Create the local application data directory if necessary
            ' First try to delete any existing directory
            Dim strTempDir As String = Windows.Forms.Application.LocalUserAppDataPath & "\" & IO.Path.GetFileName(_UploadFilePath)
            ' A leftover folder is removed first because UploadChunks sends every file in the
            ' folder. If the delete fails, the upload stops here.
            Try
                If Directory.Exists(strTempDir) Then

                    Directory.Delete(strTempDir, True)

                End If
            Catch ex As Exception
                Throw
            End Try

            ' Same path as strTempDir; the folder is named after the file name alone, so two
            ' uploads of files with the same name share it.
            dirInfo = Directory.CreateDirectory(Windows.Forms.Application.LocalUserAppDataPath & "\" & IO.Path.GetFileName(_UploadFilePath))

            sm.FileName = _UploadFilePath
            sm.OutputPath = dirInfo.FullName
            sm.SplitFile()

        Catch ex As Exception
            LogException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
            _CallingForm.ResetUi()
        End Try
    End Sub
    ''' <summary>
    ''' The ErrorMessage argument is not read; the result is taken from sm.getError. The text
    ''' "Thread Aborted" is treated as a cancel, so the split folder is removed and no message is
    ''' shown.
    ''' </summary>
    Private Sub sm_FileSplitCompleted(ByVal ErrorMessage As String) Handles sm.FileSplitCompleted
        If sm.getError <> "" Then
            If sm.getError = "Thread Aborted" Then
                'delete temp directories
                If Not dirInfo Is Nothing Then
                    Try
                        Windows.Forms.Application.DoEvents()
                        If dirInfo.Exists Then dirInfo.Delete(True)
                    Catch ex As Exception
                    End Try
                End If
            Else
                _CallingForm.UpdateMessage("Could not split files for upload: " & sm.getError)
            End If
            _CallingForm.ResetUi()
        Else
            _CallingForm.UpdateMessage("Uploading file...")
            ' The bare file name identifies the upload in every later service call.
            _OriginalFileName = IO.Path.GetFileName(_UploadFilePath)
            'upload chunks
            UploadChunks()
        End If
    End Sub

#End Region

#Region "Private Methods"

    Private Sub UploadChunks()
        Try
            Dim intDownLoads As Integer
            Dim intTotalDownloads As Integer

            Dim da As DimeAttachment
            Try
                intDownLoads = 0
                ' Upper bound plus one is the file count; an empty folder gives 0, and the loop
                ' then sends nothing before the merge call.
                intTotalDownloads = dirInfo.GetFiles.GetUpperBound(0) + 1
                ' Let updater know you are sendin file in chunks
                _Updater.WS.UploadChunkDirectory(_OriginalFileName, _Updater.Token, _Updater.CustomerID, CurrentUserID)
                For Each fi As FileInfo In dirInfo.GetFiles
                    ' The attachment is added to the proxy's request context so it travels with
                    ' the UploadChunk call that follows.
                    da = New DimeAttachment("image/gif", TypeFormat.MediaType, fi.FullName)
                    ' Marks the add-and-send pair as a region where an abort or exception could
                    ' leave shared state inconsistent, so the host can treat such a failure more
                    ' strictly.
                    Thread.BeginCriticalRegion()
                    Try
                        _Updater.WS.RequestSoapContext.Attachments.Add(da)
                        _Updater.WS.UploadChunk(_OriginalFileName, fi.Name, _Updater.Token, _Updater.CustomerID, CurrentUserID)
                    Finally
                        Thread.EndCriticalRegion()
                    End Try
                    intDownLoads = Threading.Interlocked.Increment(intDownLoads)
                    ' Percent of pieces sent, e.g. 2 of 5 gives 40.
                    _CallingForm.UpdateProgressBar(intDownLoads / intTotalDownloads * 100)
                Next
            Catch ex As Exception
                LogException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
                _CallingForm.UpdateMessage("Could not upload file: " & ex.Message)
                _CallingForm.ResetUi()
                Exit Sub
            End Try
            Try
                _CallingForm.UpdateMessage("Merging file on server...")
                ' The merge call waits up to 3,600,000 ms, one hour, before timing out; the value
                ' stays on the shared proxy afterwards.
                _Updater.WS.Timeout = 3600000
                _Updater.WS.mergeChunks(_OriginalFileName, _Updater.Token, _Updater.CustomerID, CurrentUserID)
            Catch ex As Exception
                LogException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
                _CallingForm.UpdateMessage("Could not merge file on server: " & ex.Message)
                _CallingForm.ResetUi()
                Exit Sub
            End Try
            If Not callback Is Nothing Then callback()
        Catch ex As Threading.ThreadAbortException
        Catch ex As Exception
            LogException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            Try
                ' Removes the split pieces whether the upload succeeded, failed or was aborted;
                ' errors are ignored.
                sm.DeleteTempFiles()
            Catch ex As Exception
            End Try
        End Try
    End Sub


#End Region
End Class

Friend Delegate Sub delUploadCallback()
