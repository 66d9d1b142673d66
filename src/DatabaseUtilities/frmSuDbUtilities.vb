' Windows form for database maintenance. It lists backup files from a share folder and a local
' copy folder, restores a chosen backup, and shows and ends server connections. It also shows
' backup and restore history, reindexes a database, runs SQL read from an XML script file, copies
' a file into the application folder and runs updates over several customer databases. On load it
' either asks for a server until the backup list can be built, or, when UpdateFile is set, locks
' the form to the update tab. Many actions write the shared SystemSettings (server, database name,
' customer key and ID) that later calls read. Option Compare Text makes the string =, <> and
' Select Case comparisons here case-insensitive.
Option Compare Text

Imports Infragistics.Win.UltraWinToolTip
Imports Infragistics.Win.UltraWinTabControl
Imports JalnoRen.SasControls
Imports Infragistics.Win.UltraWinGrid
Imports System.Reflection
Imports System.IO
Imports JalnoRen.Business
Imports NortaNix
Imports JalnoRen.Interfaces
Imports SasBaseClasses
Imports EVDEREL.EVDERELMisc
Imports EVDEREL.EVDERELStrings
Imports EVDEREL.EVDERELData

Public Class frmSuDbUtilities
    Inherits SasBaseClasses.frmMiscBase

    ''' <summary>
    ''' Holds the tooltip most recently set up for a button; it is overwritten for each button found
    ''' on a panel.
    ''' </summary>
    Private ttButtonInfo As UltraToolTipInfo = Nothing
    ''' <summary>
    ''' Key of the tab to open once loading finishes; it is compared with each tab key in lower
    ''' case.
    ''' </summary>
    Friend Property StartupTab() As String = ""
    ''' <summary>
    ''' Path of an XML list of databases; when it is not empty the form opens only the update tab,
    ''' and Execute runs BulkUpdate instead of UpdateDatabases.
    ''' </summary>
    Friend Property UpdateFile() As String = ""

    Private Sub frmSuDbUtilities_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' The business layer must exist before the SetBusinessLayer calls below, because each
            ' one hands this same instance to the controls.
            BusLayer = New SasBusiness
            SetBusinessLayer(panAvailableBackups)
            SetBusinessLayer(panRestore)
            SetBusinessLayer(grdHistory)
            SetBusinessLayer(grdRestoreHistory)
            SetBusinessLayer(grdConnections)
            SetBusinessLayer(panTop)
            SetBusinessLayer(grdResults)
            ' Setting the drop format to "FileDrop" lets a file dragged from the shell be dropped
            ' into these path boxes.
            txtRestore.DropFormat = "FileDrop"
            txtScript.DropFormat = "FileDrop"
            txtFileToCopy.DropFormat = "FileDrop"
            
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs after the base form loads. The Finally block sets bolFormDataIsLoaded, clears the busy
    ''' state and disposes the settings set on every exit path, including the early Exit Sub
    ''' returns.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        If DesignMode Then
            Return
        End If
        Dim dsSaved As New dsSavedSettings
        Try
            Dim clsFunctions As Functions
            Dim ServerName As String
            Dim bolFound As Boolean
            Try
                clsFunctions = New Functions
                ' The server name at entry is kept so that, after the prompt loop, a changed
                ' server can be detected and saved.
                ServerName = NortaNix.SystemSettings.ServerName

                Me.BringToFront()
                ' PASS PATH VARIABLES FROM APPLICATION SETTINGS TO FORM
                txtShare.TextBoxText = dsSaved.GetSavedSetting(dsSavedSettings.Fields.BackupSharePath).ToString
                txtLocalPath.TextBoxText = dsSaved.GetSavedSetting(dsSavedSettings.Fields.BackupCopyPath).ToString
                txtDatabaseName.TextBoxText = NortaNix.SystemSettings.DatabaseName
                ' GetServer fills the shared server name only when none is set yet; the F5Key
                ' check below can still clear it to force the prompt.
                If NortaNix.SystemSettings.ServerName = "" Then
                    clsFunctions.GetServer()
                End If

                bolFound = False
                If NortaNix.SystemSettings.F5Key Then
                    NortaNix.SystemSettings.ServerName = ""
                End If
                ' Update-file mode: only the update tab stays enabled and selectable, the Process
                ' toolbar is shown so Execute can be used, and the grid is filled from the XML
                ' file. The server prompt, the server save and StartupTab are all skipped.
                If UpdateFile <> "" Then
                    'm30006
                    ' RUN PREDETERMINED UPDATE OPTION 
                    For Each tab As UltraTab In tcMain.Tabs
                        tpUpdateDBs.Tab.Visible = True
                        If tab.Key = tpUpdateDBs.Tab.Key Then
                            tab.Enabled = True
                            tab.Selected = True
                        Else
                            tab.Enabled = False
                        End If
                    Next
                    barMenu.Toolbars(frmMiscBase.ToolBars.Process.ToString).Visible = True
                    ListDatabases(UpdateFile)
                    Exit Sub
                End If
                ' Repeats until a backup list can be built. Each failed attempt clears the server
                ' name, so the next pass prompts again with the name from entry as the default. A
                ' blank answer closes the form.
                Do While Not bolFound
                    ' GET SERVER NAME
                    If NortaNix.SystemSettings.ServerName = "" Then
                        NortaNix.SystemSettings.ServerName = InputBox("Enter server name:", NortaNix.SystemSettings.ApplicationTitle, ServerName)
                        If NortaNix.SystemSettings.ServerName = "" Then
                            FormClose(False)
                            Exit Sub
                        End If
                        ' Developers also get the update tab, filled from the server's own
                        ' database list.
                        If NortaNix.SystemSettings.Developer Then
                            tpUpdateDBs.Tab.Visible = True
                            ListDatabases(clsFunctions)
                        End If
                    End If

                    ' GET EVDEREL FUNCTIONS DATABASE
                    clsFunctions.Evderel_Functions("", "", "Data Source=" & NortaNix.SystemSettings.ServerName & ";Initial Catalog=EVDEREL_FUNCTIONS;" & clsFunctions.FileNameGenerator("AppUser"))
                    ' ListBackups returns False when the business layer reports that no list could
                    ' be built. That is the signal that this server is not usable.
                    bolFound = ListBackups(grdBackups)
                    If Not bolFound Then
                        NortaNix.SystemSettings.ServerName = ""
                    End If
                Loop

                If ServerName <> NortaNix.SystemSettings.ServerName Then
                    dsSaved.SaveSetting(dsSavedSettings.Fields.ServerName, NortaNix.SystemSettings.ServerName)
                End If

                ' StartupTab defaults to "" rather than Nothing, so this loop runs every time.
                ' With an empty key no tab matches and the current selection stays.
                If Not StartupTab Is Nothing Then
                    For Each tab As UltraTab In tcMain.Tabs
                        If tab.Key.ToLower = StartupTab Then
                            ' Selecting a tab here does not run the tab-changed loader, because
                            ' bolFormDataIsLoaded is only set in the Finally block below.
                            tab.Selected = True
                        End If
                    Next
                End If
            Catch ex As Exception
                LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            End Try
        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
            If dsSaved IsNot Nothing Then dsSaved.Dispose()
        End Try
    End Sub

#Region "Form Commands"

    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Search, Record and Process are hidden by default. Process is shown again only on the restore
    ''' and update tabs, where Execute applies.
    ''' </summary>
    Protected Overrides Sub ToolBarSettings()
        ' hide these toolbars
        barMenu.Toolbars(frmMiscBase.ToolBars.Search.ToString).Visible = False
        barMenu.Toolbars(frmMiscBase.ToolBars.Record.ToString).Visible = False
        barMenu.Toolbars(frmMiscBase.ToolBars.Process.ToString).Visible = False

        barMenu.Tools(frmMiscBase.Tools.mnuContactList.ToString).SharedProps.Visible = False

        MyBase.ToolBarSettings()
    End Sub
#End Region

#Region "Routines"

    ''' <summary>
    ''' Looks only at the direct children of the panel, not nested containers. Sas controls receive
    ''' the form's business layer; plain buttons get an "Execute" tooltip.
    ''' </summary>
    Private Sub SetBusinessLayer(ByVal pan As Panel)
        Dim ctl As Control
        Try
            For Each ctl In pan.Controls
                If TypeOf ctl Is ISasControls Then
                    SetBusinessLayer(CType(ctl, ISasControls))
                ElseIf TypeOf ctl Is Button Then
                    Me.ttManager.GetUltraToolTip(ctl)
                    ttButtonInfo = Me.ttManager.GetUltraToolTip(ctl)
                    ttButtonInfo.ToolTipText = "Execute"
                End If
            Next
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Every Sas control shares the form's single BusLayer and knows its owning form. Parent-style
    ''' controls also use the form's tooltip manager.
    ''' </summary>
    Private Sub SetBusinessLayer(ByVal ctl As ISasControls)
        With ctl
            .BusLayer = BusLayer
            .SasForm = Me
        End With
        If TypeOf ctl Is SuControlParent Then
            CType(ctl, SuControlParent).ToolTipManager = Me.ttManager
        End If
    End Sub

    ''' <summary>
    ''' Shared by the share and local path boxes; the sender is cast to the box that raised the
    ''' click, and the chosen folder is validated, saved and listed at once.
    ''' </summary>
    Private Sub FolderBrowserClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtShare.SearchClick, txtLocalPath.SearchClick
        Try
            Dim dlg As New FolderBrowserDialog
            If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                CType(Sender, SuControlParent).TextBoxText = dlg.SelectedPath
                ValidateFolder(CType(Sender, SuControlParent))
            End If

            dlg.Dispose()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    'Most of the validation is done in the ValidateFolder Function.
    Private Sub PathFolder_TextBoxValidate(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtShare.TextBoxValidated, txtLocalPath.TextBoxValidated
        ValidateFolder(sender)
    End Sub
    'This module evaluates the text of the Text Box
    ' If the path has no data, display no Error message
    ' otherwise, display message to the user

    Private Function ValidateFolder(ByVal suEntry1 As SuControlParent) As Boolean
        Try
            If suEntry1.TextBoxText <> "" Then
                If Not TestSharePath(suEntry1.TextBoxText) Then
                    suEntry1.ValidationChange("Invalid path.", ValidationCodes.Failure)
                    Return False
                End If
                suEntry1.ValidationChange("", ValidationCodes.Ok)
            End If
            Dim dsSaved As New dsSavedSettings

            Select Case suEntry1.Name
                Case txtLocalPath.Name
                    If txtLocalPath.TextBoxText = "" Then suEntry1.ValidationChange("", ValidationCodes.Ok)
                    dsSaved.SaveSetting(dsSavedSettings.Fields.BackupCopyPath, txtLocalPath.TextBoxText)
                Case txtShare.Name
                    If txtShare.TextBoxText <> "" Then dsSaved.SaveSetting(dsSavedSettings.Fields.BackupSharePath, txtShare.TextBoxText)
            End Select
            dsSaved.Dispose()

            ListBackups(grdBackups)

            Return True
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The DirectoryInfo constructor throws on malformed paths, so any exception counts as an
    ''' invalid path rather than being logged.
    ''' </summary>
    Private Function TestSharePath(ByVal SharePath As String) As Boolean
        Try
            Dim dir As New DirectoryInfo(SharePath)
            Return dir.Exists

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reloads the data for the tab just opened; each switch first hides the Process toolbar and
    ''' only the restore and update tabs show it again. Switches before loading finishes are
    ''' ignored.
    ''' </summary>
    Private Sub tcMain_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles tcMain.SelectedTabChanged
        If Not bolFormDataIsLoaded Then
            Exit Sub
        End If
        barMenu.Toolbars(frmMiscBase.ToolBars.Process.ToString).Visible = False
        Select Case e.Tab.Key
            Case tpConnections.Tab.Key
                ShowConnections()
            Case tpHistory.Tab.Key
                grdRestoreHistory.DataView(True) = BusLayer.GetDataView("spRestoresSearch")
                grdHistory.DataView(True) = BusLayer.GetDataView("spBackupsSearch")
            Case tpAvailableBackups.Tab.Key
                ListBackups(grdBackups)
            Case tpRestore.Tab.Key
                ListBackups(grdRestores)
                barMenu.Toolbars(frmMiscBase.ToolBars.Process.ToString).Visible = True
                ' The first row is made active, and if this raises the grid's selection event the
                ' restore path box is filled with the newest backup.
                If grdRestores.Rows.Count <> 0 Then grdRestores.ActiveRow = grdRestores.Rows(0)
            Case tpUpdateDBs.Tab.Key
                barMenu.Toolbars(frmMiscBase.ToolBars.Process.ToString).Visible = True
        End Select


    End Sub
#End Region

#Region "Connections"

    ''' <summary>
    ''' The grid is rebound to a fresh result of spConnections on every call, so it also serves as
    ''' the refresh after a connection is ended.
    ''' </summary>
    Private Sub ShowConnections()
        Try
            Dim clsFunctions As New Functions
            Dim dvSearch As DataView

            dvSearch = BusLayer.GetDataView("spConnections")
            grdConnections.DataView = dvSearch
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub grdConnections_ButtonClicked(ByVal sender As System.Object, ByVal e As GridEventArgs) Handles grdConnections.ButtonClicked
        Try
            ' Get the Key of the item located in the Grid
            Select Case e.Operation
                Case ButtonPressed.Delete
                    If MessageBox.Show("Do you want to remove this connection?", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        Dim locResults As UpdateResults
                        Dim strSPID As String

                        strSPID = e.Row.Cells("SPID").Text
                        ' Ends one connection by its SPID with an empty database name; Execute
                        ' uses the same call the other way round, passing only a database name.
                        locResults = CType(BusLayer, SasBusiness).KillConnection(strSPID, "")
                        ShowConnections()
                    End If
                Case Else

            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

#Region "Backups"

    ''' <summary>
    ''' Builds the backup list from both the share and local paths in one business call. The flag it
    ''' passes is read afterwards: if it is still False the grid is left untouched and False is
    ''' returned. Otherwise the grid shows the newest backups first and hides the full path column,
    ''' which is still read by the delete and restore handlers.
    ''' </summary>
    Private Function ListBackups(ByVal grd As SuGrid) As Boolean

        Try
            Dim dt As DataTable
            Dim bolReturnFlag As Boolean = False
            'm22118

            dt = CType(BusLayer, SasBusiness).ListBackups(txtShare.TextBoxText, txtLocalPath.TextBoxText, bolReturnFlag)
            If bolReturnFlag = False Then Return False
            grd.DataView(True) = dt.DefaultView
            grd.ColumnHide("BackupPath", True)
            grd.ColumnSortIndicator("CreatedTime", Infragistics.Win.UltraWinGrid.SortIndicator.Descending, 0)
            grd.ColumnHeader("FileSize", "File Size (mb)")
            Return True

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Adds one row per file in Path whose extension equals Extension, case-insensitively under
    ''' Option Compare Text. The values go in this order: creation time, name, full path, size in
    ''' bytes and the two flags, so dt must already have six columns in that order. An empty path or
    ''' a missing folder returns dt unchanged.
    ''' </summary>
    Private Function ListBackups(ByVal Extension As String, ByVal Path As String, ByVal BackupOnServer As Boolean, ByVal BackupCopy As Boolean, ByVal dt As DataTable) As DataTable

        Try
            If Path = "" Then
                Return dt
            End If
            Dim dir As New DirectoryInfo(Path)

            If dir.Exists Then
                Dim files() As FileInfo
                Dim f As FileInfo

                files = dir.GetFiles
                For Each f In files
                    If f.Extension = Extension Then
                        dt.Rows.Add(f.CreationTime, f.Name, f.FullName, f.Length, BackupOnServer, BackupCopy)
                    End If
                Next
                dt.AcceptChanges()
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

        Return dt
    End Function

    Private Sub grdBackups_ButtonClicked(ByVal sender As System.Object, ByVal e As GridEventArgs) Handles grdBackups.ButtonClicked
        Try
            ' Get the Key of the item located in the Grid
            Select Case e.Operation
                Case ButtonPressed.Delete
                    ' Rows flagged read-only are refused before any confirmation is asked.
                    If ToBoolean(e.Row.Cells("ReadOnly").Value) Then
                        MessageBox.Show("This backup is read-only and cannot be deleted.", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return
                    End If
                    'm30011
                    If MessageBox.Show("Do you want to delete this backup permanently?", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        ' The file is removed only if it still exists, and the grid is rebuilt
                        ' either way, so a file already gone simply drops from the list.
                        Dim f As New FileInfo(e.Row.Cells("BackupPath").Text)
                        If f.Exists Then
                            f.Delete()
                        End If
                        ListBackups(grdBackups)
                        StatusMessage("Backup has been deleted.")
                    End If
                Case Else

            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region "Restore"

    Private Sub grdRestores_SearchSelected(ByVal Sender As Object, ByVal e As GridEventArgs) Handles grdRestores.SearchSelected
        Try
            If e.Row IsNot Nothing Then
                txtRestore.TextBoxText = e.Row.Cells("BackupPath").Text
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Toolbar Execute. On the update tab it runs either the XML-driven bulk update or the
    ''' server-list update. Otherwise it restores the file named in txtRestore, which requires a
    ''' comment and an existing file.
    ''' </summary>
    Protected Overrides Sub Execute()
        Try
            If tcMain.SelectedTab.Key = tpUpdateDBs.Tab.Key Then
                If UpdateFile = "" Then
                    UpdateDatabases()
                Else
                    BulkUpdate()
                End If
                Exit Sub
            End If
            If Not txtComment.ValidateControl(ValidationCodes.InvalidRequired) Then
                Exit Sub
            End If
            Dim f As New FileInfo(txtRestore.TextBoxText)
            If f.Exists Then
                'm30011
                Dim bolOverWriteExisting As Boolean = False
                Dim dtConnection As DataView
                Dim dbRow As DataRowView
                Dim strName As String
                Dim locResults As NortaNix.UpdateResults

                ' Overwriting an existing database is allowed only when the customer key is 1 and
                ' the F5 key flag is off.
                If NortaNix.SystemSettings.CustomerKey = 1 AndAlso NortaNix.SystemSettings.F5Key = False Then
                    bolOverWriteExisting = True
                End If
                dtConnection = BusLayer.GetDataView("spConnections")

                ' Any connected database whose name appears inside the backup file name counts as
                ' in use. For example, file "Sales_12.bak" matches dbname "Sales_12". Answering
                ' Yes ends all connections to that database and stops checking the others; No
                ' cancels the restore.
                For Each dbRow In dtConnection
                    If f.Name.Contains(dbRow("dbname").ToString) Then
                        strName = dbRow("dbname").ToString
                        If MessageBox.Show(strName & " is in use. Do you want to disconnect all users?", _
                          NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            CType(BusLayer, SasBusiness).KillConnection("", strName)
                            Exit For
                        Else
                            Exit Sub
                        End If
                    End If
                Next

                ' Two separate confirmations are needed before the restore starts.
                If MessageBox.Show("Do you want to restore """ & f.Name & """, created at " & f.CreationTime & "?", _
                                   NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    If MessageBox.Show("This will permanently replace your database on the server. Do you want to continue?", _
                                       NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        FormBusy(True, "Restoring...")
                        locResults = CType(BusLayer, SasBusiness).RestoreDatabase(f, txtShare.TextBoxText, txtComment.TextBoxText, bolOverWriteExisting)
                        FormBusy(False)
                        If locResults.ErrorNumber = 0 Then
                            StatusMessage("Database has been restored.")
                        Else
                            StatusMessage("Error restoring database", True, locResults.ResultMessage)
                        End If
                    End If
                End If
            Else
                StatusMessage("Cannot access """ & txtRestore.TextBoxText & """.", True)
            End If
            ' This refresh runs after every restore attempt, including when the file could not be
            ' found.
            If NortaNix.SystemSettings.Developer Then
                tpUpdateDBs.Tab.Visible = True
                Dim clsFunctions As New Functions
                ListDatabases(clsFunctions)
                clsFunctions = Nothing
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Clears the busy state if an exception was thrown between FormBusy(True) and
            ' FormBusy(False).
            If FormIsBusy() Then FormBusy(False, "")
        End Try
    End Sub

#End Region

#Region "Maintenance"

    Private Sub txtRestore_SearchClick(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles txtRestore.SearchClick
        Try
            Dim dlg As New OpenFileDialog
            dlg.Filter = "Compressed File|*.gz|Database Backup|*.bak"
            If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtRestore.TextBoxText = dlg.FileName
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub txtFileToCopy_SearchClick(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles txtFileToCopy.SearchClick
        Try
            Dim dlg As New OpenFileDialog
            dlg.Filter = "All Files|*.*"
            If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtFileToCopy.TextBoxText = dlg.FileName
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txtScript_SearchClick(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles txtScript.SearchClick
        Try
            Dim dlg As New OpenFileDialog
            dlg.Filter = "Evderel File|*.evderel|All Files|*.*"
            If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtScript.TextBoxText = dlg.FileName
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txtDatabaseName_SearchClick(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles txtDatabaseName.SearchClick
        Try
            Dim clsFunctions As New Functions
            Dim dvDatabase As DataView
            Dim srcSearch As Search
            Dim dtrSelection As DataRow
            Dim srcSelection As NortaNix.SearchSelection

            ' The search dialog opens only when the server returns at least one database; the
            ' "name" column of the chosen row fills the box.
            dvDatabase = clsFunctions.GetDatabase(0, "")
            If dvDatabase.Count > 0 Then
                srcSearch = New Search
                srcSelection = srcSearch.SearchShow("", "Database Name Search", dvDatabase, False, False, False, Nothing, "", Nothing, Nothing, Nothing, BusLayer, Nothing, Me.HelpNamespace, "", "")
                If srcSelection = SearchSelection.OK Then
                    dtrSelection = srcSearch.SearchDataRow
                    txtDatabaseName.TextBoxText = StringValue(dtrSelection, "name")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnReindex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReindex.Click

        Try
            If Not txtDatabaseName.ValidateControl Then Exit Sub

            If MessageBox.Show("Do you want to reindex the database?", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                FormBusy(True, "Reindexing...")
                ' The shared DatabaseName is replaced by the typed name before the reindex
                ' procedure runs, and it keeps that value afterwards.
                NortaNix.SystemSettings.DatabaseName = txtDatabaseName.TextBoxText
                Dim clsFunctions As New Functions
                Dim Results As UpdateResults = clsFunctions.ExecuteCommand("spsuDBReindexProcess", CommandType.StoredProcedure)

                FormBusy(False)
                If Results.ErrorNumber = 0 Then
                    StatusMessage("Reindexing is complete.")
                Else
                    StatusMessage("Error reindexing database.", True, Results.ResultMessage)
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            If FormIsBusy() Then
                FormBusy(False, "")
            End If
        End Try

    End Sub

    ''' <summary>
    ''' The file is copied into the application's startup folder under its own name. If a file of
    ''' that name already exists, it is replaced only after confirmation.
    ''' </summary>
    Private Sub btnCopyFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyFile.Click
        If Not F5KeyValidate() Then
            Exit Sub
        End If

        Try
            Dim f As FileInfo = Nothing

            Try
                ' The FileInfo constructor throws on malformed text, which is reported on the box
                ' instead of being logged.
                f = New FileInfo(txtFileToCopy.TextBoxText)
            Catch ex As Exception
                txtFileToCopy.ValidationChange("Invalid entry.", ValidationCodes.Failure)
                Exit Sub
            End Try

            If Not f.Exists() Then
                'Enter error message
                txtFileToCopy.ValidationChange("File does not exist.", ValidationCodes.Failure)
                Exit Sub
            End If


            Dim strDestination As String = f.Name
            Dim f2 As New FileInfo(System.IO.Path.Combine(Application.StartupPath, strDestination))
            If f2.Exists Then
                If MessageBox.Show("Do you want to replace the existing file?", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    f.CopyTo(f2.FullName, True)
                    StatusMessage("File copied.")
                End If
            Else
                f.CopyTo(f2.FullName, True)
                StatusMessage("File copied.")
            End If

        Catch ex As Exception
            StatusMessage("Error copying file.", True, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads an XML script file into a DataSet and runs each column value of the first row of the
    ''' first table as one SQL statement, in column order. Further rows are ignored.
    ''' </summary>
    Private Sub btnScript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScript.Click
        If Not F5KeyValidate() Then
            Exit Sub
        End If

        Try
            If Not txtDatabaseName.ValidateControl Then Exit Sub

            Dim f As FileInfo = Nothing

            Try
                f = New FileInfo(txtScript.TextBoxText)
            Catch ex As Exception
                txtScript.ValidationChange("Invalid entry.", ValidationCodes.Failure)
                Exit Sub
            End Try

            If Not f.Exists() Then
                'Enter error message
                txtScript.ValidationChange("File does not exist.", ValidationCodes.Failure)
                Exit Sub
            End If


            'm21907 Code added to process a script
            Dim ds As New DataSet

            Dim xmlSettings As New System.Xml.XmlReaderSettings
            ' DTD processing is ignored and no resolver is set, so the file cannot pull in
            ' external entities while it is read.
            xmlSettings.DtdProcessing = System.Xml.DtdProcessing.Ignore
            xmlSettings.XmlResolver = Nothing
            Using xmlReader As System.Xml.XmlReader = System.Xml.XmlReader.Create(f.FullName, xmlSettings)
                ds.ReadXml(xmlReader)
            End Using
            ' Statements run against the database typed in the box, because the shared
            ' DatabaseName is set to it first.
            NortaNix.SystemSettings.DatabaseName = txtDatabaseName.TextBoxText
            If ds IsNot Nothing AndAlso ds.Tables.Count <> 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
                Dim clsFunctions As New Functions
                Dim dr As DataRow = ds.Tables(0).Rows(0)
                Dim locResults As UpdateResults
                Dim dsResults As DataSet
                Dim SqlScript As String

                For Each dc As DataColumn In ds.Tables(0).Columns
                    SqlScript = ReadElementString(dr(dc.ColumnName))
                    ' Statements starting with "select", in any case, fill the results grid and
                    ' expand its panel; a later select replaces an earlier one. Other statements
                    ' run as commands, and the first failing command stops the remaining columns.
                    If SqlScript.StartsWith("select", System.StringComparison.CurrentCultureIgnoreCase) Then
                        dsResults = clsFunctions.SelectCommandWithRetry(SqlScript, CommandType.Text)
                        If dsResults IsNot Nothing AndAlso dsResults.Tables.Count > 0 AndAlso dsResults.Tables(0) IsNot Nothing Then
                            grdResults.DataView = dsResults.Tables(0).DefaultView
                            ' All result columns are unhidden because the grid may keep hidden
                            ' columns from an earlier binding.
                            For Each column As UltraGridColumn In grdResults.DisplayLayout.Bands(0).Columns
                                column.Hidden = False
                            Next
                            splMaint.Panel2Collapsed = False
                        End If
                    Else
                        locResults = clsFunctions.ExecuteCommandWithRetry(SqlScript, CommandType.Text)
                        If locResults.ErrorNumber = 0 Then
                            StatusMessage("Script executed.")
                        Else
                            StatusMessage("Error executing script.", True, locResults.ResultMessage)
                            Exit For
                        End If
                    End If
                Next


                dr = Nothing
            End If


        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region "Update Databases"

    ''' <summary>
    ''' Loads the database list for update-file mode. The XML must give a first table with Selected,
    ''' DatabaseName, ConnectionString and BackupPath columns, which BulkUpdate reads. An Updated
    ''' column is added for the results and every row starts unselected.
    ''' </summary>
    Private Sub ListDatabases(ByVal Filename As String)
        Try
            Dim dsDatabases As New DataSet
            Dim xmlSettings As New System.Xml.XmlReaderSettings
            xmlSettings.DtdProcessing = System.Xml.DtdProcessing.Ignore
            xmlSettings.XmlResolver = Nothing
            Using xmlReader As System.Xml.XmlReader = System.Xml.XmlReader.Create(Filename, xmlSettings)
                dsDatabases.ReadXml(xmlReader)
            End Using
            dsDatabases.Tables(0).Columns.Add("Updated", GetType(Boolean))
            grdDatabases.DataSource = dsDatabases
            For Each row As UltraGridRow In grdDatabases.Rows
                row.Cells("Selected").Value = False
                row.Update()
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads sys.databases from master. If login fails, it tries once more with Windows integrated
    ''' security. Any other error leaves the DataSet empty, so DS.Tables(0) then throws and the
    ''' function returns 0. On success it returns the number of databases left after filtering.
    ''' </summary>
    Private Function ListDatabases(ByVal clsFunctions As Functions) As Integer

        Try
            Dim CMD As SqlClient.SqlDataAdapter
            Dim CN As SqlClient.SqlConnection
            Dim DS As DataSet
            Dim DR As DataView

            CN = New SqlClient.SqlConnection
            CMD = New SqlClient.SqlDataAdapter
            DS = New DataSet
            Try
                CN.ConnectionString = "Data Source=" & NortaNix.SystemSettings.ServerName & ";Initial Catalog=Master;" & clsFunctions.FileNameGenerator("FunctionUser")
                CN.Open()
                CMD.SelectCommand = New SqlClient.SqlCommand("select * from Sys.Databases", CN)
                CMD.Fill(DS)
                CN.Close()
            Catch ex As SqlClient.SqlException
                If ex.Message.StartsWith("Login failed for user") Then
                    CN.ConnectionString = "Data Source=" & NortaNix.SystemSettings.ServerName & ";Initial Catalog=Master;Integrated Security=SSPI;"
                    CN.Open()
                    CMD.SelectCommand = New SqlClient.SqlCommand("select * from Sys.Databases", CN)
                    CMD.Fill(DS)
                    CN.Close()
                End If
            Catch ex As Exception
            End Try

            DR = New DataView(DS.Tables(0))
            ' Runs backwards because deleting a row drops it from the view and shifts the later
            ' indexes. Only names containing "_" are kept, and EVDEREL_FUNCTIONS is removed.
            For Count As Integer = DR.Count - 1 To 0 Step -1
                ' Option Compare Text makes these = tests case-insensitive, so the mixed-case
                ' "EVDEREL_Updates" literal still matches its upper-cased name. Contains is not
                ' affected by this option. For example, "Sales_12_Main" stays, while "master" goes
                ' because it has no underscore.
                If DR.Item(Count)("name").ToString.ToUpper = "EVDEREL_FUNCTIONS" Then
                    DR.Item(Count).Delete()
                ElseIf DR.Item(Count)("name").ToString.ToUpper = "EVDEREL_Updates" Then
                    DR.Item(Count).Delete()
                ElseIf Not DR.Item(Count)("name").ToString.Contains("_") Then
                    DR.Item(Count).Delete()
                End If
            Next
            ' AcceptChanges removes the deleted rows from the table itself before the view is
            ' sorted and bound.
            DR.Table.AcceptChanges()
            DR.Sort = "name"
            grdDatabases.DataView = DR
            For Each column As UltraGridColumn In grdDatabases.DisplayLayout.Bands(0).Columns
                ' Select Case also follows Option Compare Text, so "Name" matches the "name"
                ' column. Only Selected, name and create_date stay visible.
                Select Case column.Key
                    Case "Selected"
                    Case "Name"
                    Case "create_date"
                    Case Else
                        column.Hidden = True
                End Select
            Next
            ' The Updated check box column is added at position 3 to show each database's outcome.
            grdDatabases.ColumnAdd("Updated", "Updated", False, Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox, GetType(Boolean), True, 3)
            Return DR.Count
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Runs an update for each selected row of the XML-loaded grid. Each row points the shared
    ''' settings at that database through its connection string. If the first selected database
    ''' fails, the whole run stops without the completion message. After that, a failure only marks
    ''' its row and the loop goes on.
    ''' </summary>
    Private Sub BulkUpdate()
        Try
            StatusMessage("Updating.")
            Dim bolFirstTime As Boolean = False
            Dim splitName() As String
            Dim CustomerNumber As String
            Dim CustomerIDConstant As String
            For Each Row As UltraGridRow In grdDatabases.Rows
                If ToBoolean(Row.Cells("Selected").Value) Then
                    'm30012
                    NortaNix.SystemSettings.DatabaseName = Row.Cells("DatabaseName").Text

                    ' The name must split on "_" into at least three parts, and the second part
                    ' must give a non-zero number. For example, "Sales_12_Main" passes the split
                    ' test, while "Sales_12" has only two parts and is marked not updated.
                    splitName = NortaNix.SystemSettings.DatabaseName.Split("_")
                    If splitName.Length < 3 Then
                        Row.Cells("Updated").Value = False
                        Row.Update()
                        Continue For
                    End If
                    CustomerNumber = StringNumeric(splitName(1))
                    If Val(CustomerNumber) = 0 Then
                        Row.Cells("Updated").Value = False
                        Row.Update()
                        Continue For
                    End If
                    ' The customer key is the number taken from the second part, and the customer
                    ' ID joins that number with the rest of that part.
                    CustomerIDConstant = NonIntegerPart(splitName(1))
                    NortaNix.SystemSettings.CustomerKey = CInt(CustomerNumber)
                    NortaNix.SystemSettings.CustomerID = CustomerNumber & CustomerIDConstant

                    NortaNix.SystemSettings.OverrideConnectionString = Row.Cells("ConnectionString").Text
                    Dim updDlg As New frmSuUpdate
                    updDlg.BackupPath = Row.Cells("BackupPath").Text
                    ' The update dialog is modal, so each database finishes before the next
                    ' selected row is read.
                    updDlg.ShowDialog()
                    If updDlg.Succeeded Then
                        Row.Cells("Updated").Value = True
                        Row.Update()
                    Else
                        If Not bolFirstTime Then Exit Sub
                        Row.Cells("Updated").Value = False
                        Row.Update()
                    End If
                    bolFirstTime = True
                End If
            Next
            StatusMessage("Updates completed.")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same loop as BulkUpdate, but over the server's database list. It takes the name from the
    ''' "name" column and keeps the current connection instead of a per-row override. The dialog is
    ''' told this is a multiple update and whether an earlier database has already been handled.
    ''' </summary>
    Private Sub UpdateDatabases()
        Try
            StatusMessage("Updating.")
            Dim bolFirstTime As Boolean = False
            Dim splitName() As String
            Dim CustomerNumber As String
            Dim CustomerIDConstant As String
            For Each Row As UltraGridRow In grdDatabases.Rows
                If ToBoolean(Row.Cells("Selected").Value) Then
                    'm30012
                    NortaNix.SystemSettings.DatabaseName = Row.Cells("name").Text

                    splitName = NortaNix.SystemSettings.DatabaseName.Split("_")
                    If splitName.Length < 3 Then
                        Row.Cells("Updated").Value = False
                        Row.Update()
                        Continue For
                    End If
                    CustomerNumber = StringNumeric(splitName(1))
                    If Val(CustomerNumber) = 0 Then
                        Row.Cells("Updated").Value = False
                        Row.Update()
                        Continue For
                    End If
                    CustomerIDConstant = NonIntegerPart(splitName(1))
                    NortaNix.SystemSettings.CustomerKey = CInt(CustomerNumber)
                    NortaNix.SystemSettings.CustomerID = CustomerNumber & CustomerIDConstant

                    Dim updDlg As New frmSuUpdate
                    updDlg.MultipleUpdate = True
                    ' bolFirstTime is still False for the first selected database and True for
                    ' every later one.
                    updDlg.MultipleStarted = bolFirstTime
                    updDlg.ShowDialog()
                    If updDlg.Succeeded Then
                        Row.Cells("Updated").Value = True
                        Row.Update()
                    Else
                        If Not bolFirstTime Then Exit Sub
                        Row.Cells("Updated").Value = False
                        Row.Update()
                    End If
                    bolFirstTime = True
                End If
            Next
            StatusMessage("Updates completed.")
        Catch ex As Exception

        End Try
    End Sub

#End Region

  
End Class
