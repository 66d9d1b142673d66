' Backs up the database through the business layer, optionally copying the backup to a local
' folder, and reports the outcome. Load reads the saved share and copy paths. FormLoadedDataView
' fills the path boxes and falls back to the server backup path as the share when that folder
' exists. ValidateFolder runs as each path box validates and again in Execute. After a successful
' backup, Execute saves any changed paths and sets BackupSucessfull and BackupFullName. Option
' Compare Text makes every string comparison here case-insensitive.
Option Compare Text

<CLSCompliant(False)> Public Class frmSuBackup

    Inherits frmSuMaint

#Region " Private Declarations "
    ''' <summary>
    ''' Becomes the comment box's default text in FormLoadedDataView, so it must be set before data
    ''' loads.
    ''' </summary>
    Friend Property BackupComment As String = ""
    ''' <summary>
    ''' When True, FormLoadedDataView marks the share box required and ValidateFolder rejects an
    ''' empty share.
    ''' </summary>
    Friend Property SharePathRequired As Boolean = False
    ''' <summary>
    ''' Set only when BackupDatabase returns ErrorNumber 0.
    ''' </summary>
    Friend Property BackupSucessfull As Boolean = False
    Friend Property BackupFullName As String = ""
    ''' <summary>
    ''' Cached saved settings; Execute compares them against the boxes so only changed paths are
    ''' written back.
    ''' </summary>
    Private _BackupSharePath As String
    Private _BackupCopyPath As String
#End Region

#Region " Form Operations "
    Private Sub frmSuBackup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(panInner)

        Dim dsss As New Business.dsSavedSettings
        _BackupSharePath = dsss.GetSavedSetting(Business.dsSavedSettings.Fields.BackupSharePath).ToString()
        _BackupCopyPath = dsss.GetSavedSetting(Business.dsSavedSettings.Fields.BackupCopyPath).ToString()
        ' The settings object is used only for these two reads.
        dsss.Dispose()
    End Sub
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        If Me.DesignMode Then Exit Sub
        Try
            txtShare.TextBoxText = _BackupSharePath
            txtLocalPath.TextBoxText = _BackupCopyPath
            ' The business layer supplies the server-side backup path, shown read-only as the
            ' backup name.
            txtServerPath.TextBoxText = CType(BusLayer, Business.SasBusiness).GetBackupPath()

            ' Example: share setting empty and server path an existing folder, so the share
            ' becomes the server path; a missing folder leaves the share empty.
            If txtShare.TextBoxText = "" And txtServerPath.TextBoxText <> "" Then
                If TestSharePath(txtServerPath.TextBoxText) Then
                    txtShare.TextBoxText = txtServerPath.TextBoxText
                End If
            End If

            ' A filled share stays locked; the EditPath tool or a failed share validation unlocks
            ' it.
            txtShare.Editable = (txtShare.TextBoxText = "")

            txtComment.DefaultText = BackupComment
            txtComment.ValidCode = SasControls.ValidationCodes.valid

            If SharePathRequired Then
                txtShare.Required = True
                txtShare.ValidCode = SasControls.ValidationCodes.valid
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            ' Runs even after an error, so the loaded flag is recorded and the busy state always
            ' clears.
            dcMainDataControl.Item(False) = False
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub
    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function
    Private Sub chkCopy_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkCopy.CheckStateChangedByUser
        ' Resetting to valid clears any stale path error left from before the box was toggled.
        txtLocalPath.Editable = chkCopy.Checked
        txtLocalPath.ValidationChange("", SasControls.ValidationCodes.valid)
    End Sub
    Private Sub FolderBrowserClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtLocalPath.SearchClick, txtShare.SearchClick
        Try
            Dim fbdFolder As New FolderBrowserDialog
            ' Both handled controls raise SearchClick, so the sender is the box to read and
            ' update.
            Dim suEntry = CType(Sender, SasControls.SuControlParent)
            fbdFolder.SelectedPath = suEntry.TextBoxText
            If fbdFolder.ShowDialog = Windows.Forms.DialogResult.OK Then
                suEntry.TextBoxText = fbdFolder.SelectedPath
            End If
            fbdFolder.Dispose()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub txtShare_TextBoxValidated(ByVal sender As System.Object, ByVal e As sasControls.DataValidationArgs) Handles txtShare.TextBoxValidated
        ' An invalid share unlocks the box so the user can correct it.
        If Not ValidateFolder(txtShare, True) Then
            txtShare.Editable = True
        End If
    End Sub
    Private Sub txtLocalPath_TextBoxValidated(ByVal sender As System.Object, ByVal e As sasControls.DataValidationArgs) Handles txtLocalPath.TextBoxValidated
        Call ValidateFolder(txtLocalPath, chkCopy.Checked)
    End Sub
    ''' <summary>
    ''' Checks run in order and the first failure marks its control and returns False. Checked
    ''' decides only whether the passed entry is tested on disk; the share and copy rules always
    ''' apply. Example: copy checked with an empty share fails with the share-path message on
    ''' txtLocalPath.
    ''' </summary>
    Private Function ValidateFolder(ByVal suEntry1 As SasControls.SuControlParent, ByVal Checked As Boolean) As Boolean
        Try
            If Checked AndAlso suEntry1.TextBoxText <> "" Then
                If Not TestSharePath(suEntry1.TextBoxText) Then
                    suEntry1.ValidationChange("Invalid path.", sasControls.ValidationCodes.BadPath)
                    Return False
                Else
                    suEntry1.ValidationChange("", sasControls.ValidationCodes.valid)
                End If
            End If
            If txtShare.TextBoxText = "" And SharePathRequired Then
                txtShare.ValidationChange("This is required for database update.", sasControls.ValidationCodes.BadPath)
                Return False
            End If
            If chkCopy.Checked AndAlso txtShare.TextBoxText = "" Then
                txtLocalPath.ValidationChange("Cannot make a copy without a share path.", sasControls.ValidationCodes.BadPath)
                Return False
            End If
            If chkCopy.Checked AndAlso txtLocalPath.TextBoxText = "" Then
                txtLocalPath.ValidationChange("Cannot make a copy without a path.", sasControls.ValidationCodes.BadPath)
                Return False
            End If
            ' Once every check passes, an OutOfRange code left on the local path is cleared.
            If txtLocalPath.ValidCode = SasControls.ValidationCodes.OutOfRange Then
                txtLocalPath.ValidationChange("", sasControls.ValidationCodes.valid)
            End If
            Return True
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            ' Any exception counts as a failed validation.
            Return False
        End Try
    End Function
    Private Function TestSharePath(ByVal SharePath As String) As Boolean
        Try
            ' A malformed path makes the DirectoryInfo constructor throw, which yields False.
            Dim dir As New System.IO.DirectoryInfo(SharePath)
            Return dir.Exists()
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            ' EditPath unlocks the share box; every other tool goes to the base form.
            Case frmMaint.Tools.EditPath.ToString
                txtShare.Editable = True
            Case Else
                MyBase.ModuleSpecificOptions(e)
        End Select
    End Sub
    Protected Overrides Sub Execute()
        Try
            ' Repeats the checks because field validation may not have fired for every box.
            If Not ValidateFolder(txtLocalPath, chkCopy.Checked) Then Exit Sub
            If Not dcMainDataControl.DataValidate Then Exit Sub

            FormBusy(True, "Backing up database...")

            Dim BackupDirectory = txtLocalPath.TextBoxText
            ' An empty directory tells BackupDatabase to skip the copy.
            If Not chkCopy.Checked Then BackupDirectory = ""
            ' This local shadows the property, hence the Me. qualifier when it is stored.
            Dim BackupFullName As String = txtServerPath.TextBoxText
            Dim ur = CType(BusLayer, Business.SasBusiness).BackupDatabase(BackupFullName, txtShare.TextBoxText, BackupDirectory, txtComment.TextBoxText)
            FormBusy(False)
            ' 0 is full success, -1 means the backup worked but the copy failed, and anything else
            ' is a failed backup.
            If ur.ErrorNumber = 0 Then
                BackupSucessfull = True
                Me.BackupFullName = BackupFullName
                StatusMessage("Backup completed successfully.")
                Dim dsss As New Business.dsSavedSettings
                ' The share is saved only when non-empty and changed, while the copy path is saved
                ' whenever it changed, even to empty.
                If txtShare.TextBoxText <> "" AndAlso txtShare.TextBoxText <> _BackupSharePath Then
                    _BackupSharePath = txtShare.TextBoxText
                    dsss.SaveSetting(Business.dsSavedSettings.Fields.BackupSharePath, _BackupSharePath)
                End If
                If txtLocalPath.TextBoxText <> _BackupCopyPath Then
                    _BackupCopyPath = txtLocalPath.TextBoxText
                    dsss.SaveSetting(Business.dsSavedSettings.Fields.BackupCopyPath, _BackupCopyPath)
                End If
                dsss.Dispose()
                ' A modal caller then reads BackupSucessfull and BackupFullName.
                If Me.Modal Then Me.Close()
            ElseIf ur.ErrorNumber = -1 Then
                StatusMessage("Backup completed successfully. Error copying backup.", True, ur.ResultMessage)
            Else
                StatusMessage("Error backing up database.", True, ur.ResultMessage)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            ' Clears the busy state if an exception came after FormBusy(True).
            If FormIsBusy() Then FormBusy(False)
        End Try
    End Sub

End Class
