' Lists the available updates for a calling program and downloads the first available update file
' on a background thread. Before the form loads data, the caller sets Updater, CallingProgram and
' SaveLocation. FormLoadedDataView then fetches the update list and picks which panel to show. The
' download button works out the target path and enables a timer. The timer tick starts a
' DownloadThread and pumps messages until that thread ends. The worker reports progress through
' UpdateMessage, UpdateProgressBar and ResetUi, which marshal to the UI thread with BeginInvoke.
' Its completion callback sets a flag, and the tick then exposes DownloadedFile and closes the
' form.
Option Explicit On
Option Strict On
Imports System.ComponentModel
Imports NortaNix
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports SasBaseClasses
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.SasControls


<CLSCompliant(False)>
Partial Public Class frmTransferManager
    Inherits frmMiscBase
#Region "Accessors"
    ''' <summary>
    ''' Supplies the update list, chunk info, token, web service and customer ID, so it must be set
    ''' before the form loads data.
    ''' </summary>
    Private _Updater As Updater
    Private _CallingProgram As String
    ''' <summary>
    ''' Holds the "Versions" and "AvailableUpdates" tables; every download step reads row 0 of
    ''' AvailableUpdates.
    ''' </summary>
    Private _UpdateList As DataSet
    ''' <summary>
    ''' Worker running DownloadThread.DownloadFile; FormClosing checks it so it can ask before
    ''' closing mid-download.
    ''' </summary>
    Private _Thread As Thread
    ''' <summary>
    ''' Stays empty unless the completion callback ran, so the caller can tell after the form closes
    ''' whether a file arrived.
    ''' </summary>
    Private _DownloadedFile As String = ""
    Private _SaveLocation As String
    Private _SaveFileName As String
    ''' <summary>
    ''' Only DownLoadComplete sets this to True, from the worker; the tick reads it once the thread
    ''' has ended.
    ''' </summary>
    Private _DownLoadComplete As Boolean

    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public WriteOnly Property CallingProgram() As String
        Set(ByVal value As String)
            _CallingProgram = value
        End Set
    End Property
    Public WriteOnly Property Updater() As Updater
        Set(ByVal value As Updater)
            _Updater = value
        End Set
    End Property
    Public ReadOnly Property DownloadedFile() As String
        Get
            Return _DownloadedFile
        End Get
    End Property
    Public WriteOnly Property SaveLocation() As String
        Set(ByVal value As String)
            _SaveLocation = value
        End Set
    End Property
#End Region

#Region "Event Handlers"
    ''' <summary>
    ''' While the worker is alive, No keeps the form open and Yes aborts the thread so the close
    ''' goes ahead.
    ''' </summary>
    Private Sub frmTransferManager_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not _Thread Is Nothing AndAlso _Thread.IsAlive Then
            If System.Windows.Forms.MessageBox.Show("Do you want to cancel before the process is complete?", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                e.Cancel = True
                Exit Sub
            Else
                If _Thread.IsAlive Then _Thread.Abort()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Even if fetching the list throws, Finally still records the loaded flag and clears the busy
    ''' state.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            _UpdateList = _Updater.GetUpdateList(_CallingProgram)
            Me.splMain.Visible = True

            ' Shows the versions grid only when there are both versions and available updates;
            ' otherwise the details panel shows and the grid panel collapses.
            If _UpdateList.Tables("Versions").Rows.Count > 0 And _UpdateList.Tables("AvailableUpdates").Rows.Count > 0 Then
                grdUpdates.DataView = New DataView(_UpdateList.Tables("Versions"))
                splMain.Panel1Collapsed = True
            Else
                _UpdateList = _Updater.GetUpdateList(_CallingProgram, "00.00.00.00")
                If _UpdateList.Tables("Versions").Rows.Count > 0 Then
                    Dim dv As New DataView()
                    dv.Table = _UpdateList.Tables("Versions")
                    ' With a descending sort, row 0 is the top version, and its DocURL becomes the
                    ' button's target.
                    dv.Sort = "Version Desc"
                    Me.btnViewDoc.Tag = dv(0)("DocURL")
                Else
                    btnViewDoc.Visible = False
                End If
                splMain.Panel2Collapsed = True
            End If
        Catch ex As Exception
            Me.LogError(ex, MethodInfo.GetCurrentMethod().Name, "")
        Finally
            Me.bolFormDataIsLoaded = FormDataIsLoaded
            Me.FormBusy(False, "")
        End Try
    End Sub
    Private Sub btnDownloadFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownloadFile.Click
        ' GetFileName drops any folder part, so SaveLocation "D:\Updates" with FileName
        ' "pkg\setup.exe" gives "D:\Updates\setup.exe".
        _SaveFileName = Path.Combine(_SaveLocation, System.IO.Path.GetFileName(_UpdateList.Tables("AvailableUpdates").Rows(0).Item("FileName").ToString()))
        ' The timer defers the download to the next tick, after this click handler has returned.
        downloadTimer.Enabled = True
    End Sub
    Private Sub btnViewDoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewDoc.Click
        System.Diagnostics.Process.Start(btnViewDoc.Tag.ToString())
    End Sub
    Private Sub downloadTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles downloadTimer.Tick
        ' Disabled first so one click yields one tick, even though this handler blocks in its wait
        ' loop.
        downloadTimer.Enabled = False
        Try
            Me.btnDownloadFile.Visible = False
            Me.proStatus.Visible = True
            Me.Cursor = Cursors.WaitCursor
            Application.DoEvents()
            Dim chunkedFileInfo As DataSet
            Dim tempFileName As String
            Dim dl As DownloadThread
            chunkedFileInfo = Me._Updater.GetChunkedFileInfoByName(_UpdateList.Tables("AvailableUpdates").Rows(0).Item("FileName").ToString())
            ' Customer and user IDs in the temp name keep separate users' partial downloads apart.
            tempFileName = Path.GetFullPath("c:\temp\tmp_" & _UpdateList.Tables("AvailableUpdates").Rows(0).Item("FileName").ToString() & "_" & _Updater.CustomerID & "_" & NortaNix.SystemSettings.CurrentUserID)
            _DownLoadComplete = False
            ' Passing Me lets the worker call the marshalling helpers, and DownLoadComplete is its
            ' success callback.
            dl = New DownloadThread(tempFileName, _Updater.Token, _SaveFileName, _UpdateList.Tables("AvailableUpdates").Rows(0).Item("FileName").ToString(), Me, chunkedFileInfo, _Updater.WS, _Updater, AddressOf DownLoadComplete)
            _Thread = New Thread(AddressOf dl.DownloadFile)
            _Thread.Name = "Download"
            _Thread.Start()
            ' Polls once a second while pumping messages, so queued UI updates and the close
            ' prompt still run.
            While _Thread.IsAlive
                Application.DoEvents()
                System.Threading.Thread.Sleep(1000)
            End While
            ' If the thread ended without the callback, for example after an abort, the form stays
            ' open.
            If _DownLoadComplete Then
                _DownloadedFile = _SaveFileName
                Me.FormClose(False)
            End If
        Catch ex As Exception
            NortaNix.ExceptionHandling.LogException(ex, MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Runs on the worker thread, so UI changes go through the marshalling helpers, and the flag is
    ''' set last.
    ''' </summary>
    Private Sub DownLoadComplete()
        Try
            UpdateMessage("Download complete")
            UpdateProgressBar(100)
            ResetUi()
            _DownLoadComplete = True
        Catch ex As Exception
            NortaNix.ExceptionHandling.LogException(ex, MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Hides the sort, item-list and search toolbars that the base form provides.
    ''' </summary>
    Protected Overrides Sub ToolBarSettings()
        MyBase.ToolBarSettings()
        barMenu.Toolbars(ToolBars.SortToolbar.ToString()).Visible = False
        barMenu.Toolbars(ToolBars.ItemListToolBar.ToString()).Visible = False
        barMenu.Toolbars(ToolBars.SearchToolbar.ToString()).Visible = False
    End Sub
    ''' <summary>
    ''' Opens a time service page in the browser, then closes the form.
    ''' </summary>
    Private Sub lnkUsTime_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkUsTime.LinkClicked
        System.Diagnostics.Process.Start("http://www.time.gov/")
        Me.Close()
    End Sub
    Public Delegate Sub UpdateMessageDel(ByVal msg As String)
    ''' <summary>
    ''' Off the UI thread it re-posts itself asynchronously with BeginInvoke; on the UI thread it
    ''' shows the text through StatusMessage. Errors are swallowed.
    ''' </summary>
    Friend Sub UpdateMessage(ByVal msg As String)
        Try
            If Me.InvokeRequired Then
                Dim d As New UpdateMessageDel(AddressOf UpdateMessage)
                Me.BeginInvoke(d, New Object() {msg})
            Else
                StatusMessage(msg)
            End If
        Catch ex As Exception
        End Try
    End Sub
    Public Delegate Sub UpdateProgressBarDel(ByVal newValue As Integer)
    ''' <summary>
    ''' Caps at Maximum: with a Maximum of 100, a newValue of 150 sets 100.
    ''' </summary>
    Friend Sub UpdateProgressBar(ByVal newValue As Integer)
        Try
            If Me.InvokeRequired Then
                Dim d As New UpdateProgressBarDel(AddressOf UpdateProgressBar)
                Me.BeginInvoke(d, New Object() {newValue})
            Else
                If newValue <= proStatus.Maximum Then
                    proStatus.Value = newValue
                Else
                    proStatus.Value = proStatus.Maximum
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Hides ApplicationName and IsMajor and shows DocURL as a link column. It also adds an unbound
    ''' ReleaseType column at visible position 2, which InitializeRow fills for each row.
    ''' </summary>
    Private Sub grdUpdates_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdUpdates.InitializeLayout
        Try
            With grdUpdates.DisplayLayout.Bands(0).Columns()
                .Item("ApplicationName").Hidden = True
                .Item("ApplicationName").Hidden = True
                .Item("IsMajor").Hidden = True

                .Item("DocURL").Header.Caption = "Release Notes"
                .Item("DocURL").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.URL

                .Add("ReleaseType", "Release Type")
                .Item("ReleaseType").Header.VisiblePosition = 2
            End With
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' IsMajor goes through a string to CBool, so "True" gives "Major" and "False" gives "Minor".
    ''' An unparsable value throws and is logged, leaving the cell empty.
    ''' </summary>
    Private Sub grdUpdates_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles grdUpdates.InitializeRow
        Try
            With e.Row
                If CBool(.Cells.Item("IsMajor").Value.ToString) = True Then
                    .Cells.Item("ReleaseType").Value = "Major"
                Else
                    .Cells.Item("ReleaseType").Value = "Minor"
                End If
            End With
        Catch ex As Exception
            NortaNix.ExceptionHandling.LogException(ex, MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Public Delegate Sub ResetUiDel()
    ''' <summary>
    ''' Restores the default cursor and hides the progress bar, marshalled the same way as
    ''' UpdateMessage.
    ''' </summary>
    Friend Sub ResetUi()
        Try
            If Me.InvokeRequired Then
                Dim d As New ResetUiDel(AddressOf ResetUi)
                Me.BeginInvoke(d, New Object() {})
            Else
                Me.Cursor = Cursors.Default
                proStatus.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region
End Class
