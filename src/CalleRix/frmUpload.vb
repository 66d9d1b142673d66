' Form that runs one upload on a background thread and closes itself when it succeeds. When the
' base class reports its data loaded, Upload starts a thread running UploadThread.UploadFile and
' pumps messages once a second until that thread ends. The UploadComplete callback sets the flag
' that decides whether the form closes. The worker reports back through UpdateMessage,
' UpdateProgressBar and ResetUi, and each of these posts itself to the UI thread with BeginInvoke
' when called from another thread. Closing while the thread is alive asks the user, and a Yes
' aborts the thread.
Imports NortaNix.SystemSettings
Imports NortaNix.ExceptionHandling
Imports SasBaseClasses
Imports CalleRix.Updater3
Imports Microsoft.Web.Services2
Imports System.Threading

<CLSCompliant(False)> _
Public Class frmUpload

#Region "Member Variables"

    Private _Updater As Updater
    Private _CallingProgram As String
    Private _UploadFilePath As String
    Private _Thread As Thread
    ''' <summary>
    ''' Written on the worker thread by UploadComplete and read by Upload after the thread ends.
    ''' </summary>
    Private _UploadComplete As Boolean

#End Region

#Region "Constructor/Destructor"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
#End Region

#Region "Public Methods"

    Public Property Updater() As Updater
        Get
            Return _Updater
        End Get
        Set(ByVal value As Updater)
            _Updater = value
        End Set
    End Property

    Public Property CallingProgram() As String
        Get
            Return _CallingProgram
        End Get
        Set(ByVal value As String)
            _CallingProgram = value
        End Set
    End Property

    Public Property UploadFilePath() As String
        Get
            Return _UploadFilePath
        End Get
        Set(ByVal value As String)
            _UploadFilePath = value
        End Set
    End Property

#End Region

#Region "Events"

    Private Sub frmTransferManager_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try

            ' Only a live thread prompts; answering No cancels the close and leaves the upload
            ' running.
            If Not _Thread Is Nothing Then
                If _Thread.IsAlive Then

                    Dim UserResponse As DialogResult

                    UserResponse = MessageBox.Show("Do you want to cancel before the process is complete?", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                    If UserResponse = DialogResult.No Then

                        ' Cancel close
                        e.Cancel = True

                        Return

                    End If

                End If

                ' Checked again because the thread may have ended while the message box was open.
                If _Thread.IsAlive Then
                    ' go ahead and close form
                    _Thread.Abort()
                End If

            End If

            ' Disposed on every close that is not cancelled, including after a successful upload.
            _Updater.Dispose()

        Catch ex As Exception
            LogException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region

#Region "Overrides"

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try

            Upload()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            ' Runs even if Upload throws, so the busy indicator is always cleared.
            bolFormDataIsLoaded = FormDataIsLoaded

            ' Clear busy indicator
            FormBusy(False, "")
        End Try
    End Sub

#End Region

#Region "Private Methods"

    Public Delegate Sub ResetUiDel()
    ''' <summary>
    ''' Reset the UI
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub ResetUi()
        Try

            If Me.InvokeRequired Then
                Dim d As New ResetUiDel(AddressOf ResetUi)
                ' BeginInvoke queues the call and returns at once, so the worker never waits on
                ' the UI.
                Me.BeginInvoke(d)
            Else
                Me.Cursor = Cursors.Default
                proStatus.Visible = False
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Upload()
        Try

            Me.Cursor = Cursors.WaitCursor
            Application.DoEvents()

            proStatus.Value = 0
            proStatus.Visible = True
            _UploadComplete = False

            ' The same Updater supplies the proxy plus the token and customer details that
            ' UploadThread sends with each call.
            Dim c As New UploadThread(UploadFilePath, Me, _Updater.WS, _Updater, AddressOf UploadComplete)

            _Thread = New System.Threading.Thread(AddressOf c.UploadFile)
            _Thread.Name = "Download"
            _Thread.Start()

            ' The method stays here, but DoEvents keeps the form painting and running the posted
            ' UI updates; those updates can lag the worker by up to a second.
            Do Until Not _Thread.IsAlive
                Application.DoEvents()
                Thread.Sleep(1000)
            Loop

            ' Close the form if the thread actually completed
            If _UploadComplete Then FormClose(False)

        Catch ex As Exception
            LogException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Called on the worker thread through the delegate, so each UI call here is marshalled to the
    ''' form.
    ''' </summary>
    Private Sub UploadComplete()
        Try

            UpdateMessage("Uploade complete")
            UpdateProgressBar(100)
            ResetUi()

            _UploadComplete = True

        Catch ex As Exception
            LogException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Public Delegate Sub UpdateMessageDel(ByVal msg As String)
    ''' <summary>
    ''' Update the status bar message
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <remarks></remarks>
    Friend Sub UpdateMessage(ByVal msg As String)
        Try

            If Me.InvokeRequired Then
                Dim d As New UpdateMessageDel(AddressOf UpdateMessage)
                Me.BeginInvoke(d, New Object() {msg})
            Else
                sbStatus.Panels(0).Text = msg
            End If

        Catch ex As Exception
        End Try
    End Sub
    Public Delegate Sub UpdateProgressBarDel(ByVal newValue As Integer)
    ''' <summary>
    ''' Update the status bar progress indicator
    ''' </summary>
    ''' <param name="newValue"></param>
    ''' <remarks></remarks>
    Friend Sub UpdateProgressBar(ByVal newValue As Integer)
        Try

            If Me.InvokeRequired Then
                Dim d As New UpdateProgressBarDel(AddressOf UpdateProgressBar)
                Me.BeginInvoke(d, New Object() {newValue})
            Else
                ' Values above Maximum are clamped, so 120 shows as Maximum; any exception from
                ' setting the value is swallowed.
                If newValue <= proStatus.Maximum Then
                    proStatus.Value = newValue
                Else
                    proStatus.Value = proStatus.Maximum
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
