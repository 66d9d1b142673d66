' Database maintenance and user-setup routines for the business object. They cover a transactional
' bulk grant of forms, reports, approval trees and account groups to employees; SQL Server backups
' with an optional gzip copy; pruning of old backup files; an integrity check; a folder tree
' filled from server-side directory queries; and killing sessions. Most routines call stored
' procedures through SqlHelper, using the master connection for server-level work and the
' application connection for database work. Failures come back as UpdateResults from
' SystemExceptionMessage, or are logged or swallowed, rather than thrown. Option Compare Text
' makes the = string comparisons here case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports NortaNix
Imports JalnoRen.Data
Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls
Imports System.IO
Imports System.IO.Compression
Imports System.Reflection
Imports EVDEREL
Imports System.Text

Partial Public Class SasBusiness
    Implements Interfaces.IBusiness, IDisposable

    Private f As Integer

#Region " Common Methods "
    ''' <summary>
    ''' Runs spAddUsers once for all employees, then spAddUsersAccountGroup once per account group
    ''' marked AddRights, all inside one Serializable transaction so either every change is kept or
    ''' none is. On any failure the returned UpdateResults describes the exception instead of being
    ''' zero.
    ''' </summary>
    Public Function AddEmployeesAsUsers(ByVal strEmployeeKeys As String, _
                                         ByVal strAddForms As String, _
                                         ByVal strRemoveForms As String, _
                                         ByVal strAddReports As String, _
                                         ByVal strRemoveReports As String, _
                                         ByVal strRemoveAccountGroups As String, _
                                         ByVal strAddAprovalTrees As String, _
                                         ByVal strRemoveApprovalTrees As String, _
                                         ByVal objShipToKey As Object, _
                                         ByVal objVendorGroupKey As Object, _
                                         ByVal bolAddAP As Boolean, _
                                         ByVal bolRemoveAP As Boolean, _
                                         ByVal bolRemoveRoomKey As Boolean, _
                                         ByVal bolRemoveShipToKey As Boolean, _
                                         ByVal bolRemoveVendorGroupKey As Boolean, _
                                         ByVal dvAccountGroups As DataView) As UpdateResults
        Dim Results As New UpdateResults(0, "")

        Dim cn As New SqlConnection(ConnectionString)
        Dim trans As SqlTransaction = Nothing

        Try
            ' Thirteen parameters, indexes 0 to 12; the slot indexed by COMMON_TASK_LIMIT carries
            ' the AP data-entry flag.
            Dim arrParams(12) As SqlParameter
            arrParams(0) = New SqlParameter("@EmployeeKeys", strEmployeeKeys)
            arrParams(1) = New SqlParameter("@AddForms", strAddForms)
            arrParams(2) = New SqlParameter("@RemoveForms", strRemoveForms)
            arrParams(3) = New SqlParameter("@AddReports", strAddReports)
            arrParams(4) = New SqlParameter("@RemoveReports", strRemoveReports)
            arrParams(5) = New SqlParameter("@RemoveAccountGroups", strRemoveAccountGroups)
            arrParams(6) = New SqlParameter("@AddApprovalTrees", strAddAprovalTrees)
            arrParams(7) = New SqlParameter("@RemoveApprovalTrees", strRemoveApprovalTrees)
            arrParams(8) = New SqlParameter("@ShipToAddressKey", objShipToKey)
            arrParams(9) = New SqlParameter("@VendorGroupKey", objVendorGroupKey)
            arrParams(COMMON_TASK_LIMIT) = New SqlParameter("@AllowAPDataEntryEmployeeSelection", bolAddAP)
            arrParams(11) = New SqlParameter("@RemoveRooms", bolRemoveRoomKey)
            arrParams(12) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)

            ' -999 is sent in place of the key when the caller asks to remove the ship-to address
            ' or vendor group, so the procedure receives the sentinel rather than the key passed
            ' in.
            If bolRemoveShipToKey Then
                arrParams(8).Value = -999
            End If
            If bolRemoveVendorGroupKey Then
                arrParams(9).Value = -999
            End If
            ' The AP flag is sent as NULL only when neither add nor remove is requested. Add=True
            ' sends True; Add=False with Remove=True sends False.
            If Not bolAddAP And Not bolRemoveAP Then
                arrParams(COMMON_TASK_LIMIT).Value = DBNull.Value
            End If

            cn.Open()
            trans = cn.BeginTransaction(IsolationLevel.Serializable)

            SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Process.spAddUsers.ToString, arrParams)

            ' This filter stays set on the caller's DataView after the method returns.
            dvAccountGroups.RowFilter = "AddRights=True"
            For Each drv As DataRowView In dvAccountGroups
                ReDim arrParams(5)
                arrParams(0) = New SqlParameter("@EmployeeKeys", strEmployeeKeys)
                arrParams(1) = New SqlParameter("@AccountGroupKey", drv(SU.Fields.AccountGroupKey.ToString))
                arrParams(2) = New SqlParameter("@APDataEntry", DBNull.Value)
                arrParams(3) = New SqlParameter("@GLDataEntry", DBNull.Value)
                arrParams(4) = New SqlParameter("@WLReports", DBNull.Value)
                arrParams(5) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                ' Each Copy flag fills one parameter: CopyAPSecurity sets @APDataEntry,
                ' CopyWLSecurity sets @GLDataEntry and CopyWLReports sets @WLReports. Flags that
                ' are not set leave their parameter as DBNull.
                If EVDERELMisc.BooleanValue(drv.Row, SU.Fields.CopyAPSecurity.ToString) Then
                    arrParams(2).Value = True
                End If
                If EVDERELMisc.BooleanValue(drv.Row, SU.Fields.CopyWLSecurity.ToString) Then
                    arrParams(3).Value = True
                End If
                If EVDERELMisc.BooleanValue(drv.Row, SU.Fields.CopyWLReports.ToString) Then
                    arrParams(4).Value = True
                End If
                SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Process.spAddUsersAccountGroup.ToString, arrParams)
            Next

            ' trans is cleared after Commit so the Finally block rolls back only when an exception
            ' stopped the method before this point.
            trans.Commit()
            trans.Dispose()
            trans = Nothing
        Catch exp As Exception
            Results = SystemExceptionMessage(exp)
        Finally
            If Not trans Is Nothing Then
                trans.Rollback()
            End If
            If Not cn Is Nothing AndAlso cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
            cn.Dispose()
        End Try


        Return Results
    End Function

    ''' <summary>
    ''' Deletes old .bak files for the current database from SharePath. A file is removed only while
    ''' more than BackupLimit files remain and the oldest is more than AutoDeleteLimit days old.
    ''' Errors are logged, not returned.
    ''' </summary>
    Public Sub ClearBackups(ByVal SharePath As String)

        Try
            Dim intBackupLimit As Integer = EVDERELNumbers.IntegerValue(SystemDataRead(SU.SystemFields.SU.BackupLimit.ToString, SU.LookUpValues.Modules.SU))
            Dim intDeleteLimit As Integer = EVDERELNumbers.IntegerValue(SystemDataRead(SU.SystemFields.SU.AutoDeleteLimit.ToString, SU.LookUpValues.Modules.SU))
            ' A limit of zero, or a value that reads as zero, turns pruning off entirely.
            If (intBackupLimit = 0) Or (intDeleteLimit = 0) Then
                Exit Sub
            End If
            Dim dirInfo As New DirectoryInfo(SharePath)
            If Not dirInfo.Exists Then
                Return
            End If

            Dim dtBackups As New DataTable("Backups")
            dtBackups.Columns.Add("Filename")
            dtBackups.Columns.Add("CreatedDate", GetType(Date))

            Dim strBackupPath As String = GetBackupPath()
            Dim fi As FileInfo
            For Each fi In dirInfo.GetFiles("*.bak", SearchOption.TopDirectoryOnly)
                If Not fi.IsReadOnly Then
                    ' The file is listed from SharePath, but spRestoreNames is given the same name
                    ' under the server's backup folder. Only files whose recorded DatabaseName
                    ' matches the current database, compared case-insensitively, are candidates.
                    Dim dsRestoreNames As DataSet = SqlHelper.ExecuteDataset(SystemSettings.connectionMaster, CommandType.StoredProcedure, "spRestoreNames", New SqlParameter("@RestoreLocation", System.IO.Path.Combine(strBackupPath, fi.Name)))
                    If EVDERELStrings.StringValue(dsRestoreNames, "DatabaseName") = SystemSettings.DatabaseName Then
                        dtBackups.Rows.Add(New Object() {fi.FullName, fi.LastWriteTime.Date})
                    End If
                End If
            Next

            dtBackups.AcceptChanges()
            Dim dv As New DataView(dtBackups)

            dv.Sort = "CreatedDate Desc"

            ' Rows are sorted newest first, so the last row is the oldest. Example: limit 3,
            ' delete limit 7, five backups aged 0, 1, 2, 5 and 10 days. The 10-day file is
            ' deleted; the 5-day file then stops the loop, leaving four.
            While dv.Count > intBackupLimit
                If DateDiff(DateInterval.Day, CDate(dv(dv.Count - 1)("CreatedDate")), Date.Today, Microsoft.VisualBasic.FirstDayOfWeek.Sunday, Microsoft.VisualBasic.FirstWeekOfYear.Jan1) <= intDeleteLimit Then
                    Exit While
                End If
                Dim backupFile As FileInfo = New FileInfo(dv(dv.Count - 1)("Filename").ToString)
                Try
                    If backupFile.Exists Then
                        backupFile.Delete()
                    End If
                Catch ex As Exception

                End Try
                ' The row is removed even if deleting the file failed, so the loop always makes
                ' progress.
                dv(dv.Count - 1).Delete()
            End While
        Catch exp As Exception
            LogSystemException(exp, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Adds one root node per fixed drive reported by the server and fills each root's first level
    ''' of folders.
    ''' </summary>
    Public Sub GetDirectoryStructure(ByVal trDir As SuTreeView)
        Try
            Dim ds As DataSet = SqlHelper.ExecuteDataset(SystemSettings.connectionMaster, CommandType.StoredProcedure, "spFixedDrivesSearch", Nothing)
            Dim dvDrives As New DataView(ds.Tables(0), "drive is not null", "Drive", DataViewRowState.CurrentRows)
            Dim nRoot As Infragistics.Win.UltraWinTree.UltraTreeNode = Nothing

            For Each drv As DataRowView In dvDrives
                nRoot = trDir.Nodes.Add(drv("drive").ToString & ":\", drv("drive").ToString & ":\")
                GetDirectoryStructure(nRoot, drv("drive").ToString & ":\")
            Next

        Catch exp As Exception
            LogSystemException(exp, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Replaces a node's children with the folders directly under Path. Each child gets a
    ''' look-ahead from GetDirectoryCount, so the tree shows whether it can expand. Path must end
    ''' with a backslash because names are appended directly.
    ''' </summary>
    Public Sub GetDirectoryStructure(ByVal aNode As Infragistics.Win.UltraWinTree.UltraTreeNode, ByVal Path As String) Implements IBusiness.GetDirectoryStructure
        Try
            Dim ds As DataSet = SqlHelper.ExecuteDataset(SystemSettings.connectionMaster, CommandType.StoredProcedure, "spSubDirectoriesSearch", New SqlParameter("@ParentDirectory", Path))
            Dim dvDir As New DataView(ds.Tables(0), "subdirectory is not null", "subdirectory", DataViewRowState.CurrentRows)
            Dim nLeaf As Infragistics.Win.UltraWinTree.UltraTreeNode = Nothing
            Dim strDirectory As String

            ' Existing children, including a "loading" placeholder, are cleared first so repeated
            ' calls on the same node do not duplicate entries.
            While aNode.HasNodes
                aNode.Nodes(0).Remove()
            End While
            For Each drv As DataRowView In dvDir
                strDirectory = drv("subdirectory").ToString
                ' The node key is the full path and the text is the folder name.
                nLeaf = aNode.Nodes.Add(Path + strDirectory, strDirectory)
                GetDirectoryCount(nLeaf, Path & strDirectory & "\")
            Next

        Catch exp As Exception
            LogSystemException(exp, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Looks one level below Path. With no subfolders nothing is added. With exactly one, it is
    ''' added and the search continues down the single-child chain. With several, a single
    ''' placeholder node showing the count is added for later expansion.
    ''' </summary>
    Private Sub GetDirectoryCount(ByVal aNode As Infragistics.Win.UltraWinTree.UltraTreeNode, ByVal Path As String)
        Try
            Dim ds As DataSet = SqlHelper.ExecuteDataset(SystemSettings.connectionMaster, CommandType.StoredProcedure, "spSubDirectoriesSearch", New SqlParameter("@ParentDirectory", Path))
            Dim dvDir As New DataView(ds.Tables(0), "subdirectory is not null", "subdirectory", DataViewRowState.CurrentRows)
            Dim nLeaf As Infragistics.Win.UltraWinTree.UltraTreeNode = Nothing
            Dim strDirectory As String

            Select Case dvDir.Count
                Case 0
                    Return
                Case 1

                    strDirectory = dvDir(0)("subdirectory").ToString
                    ' A lone "File Not Found" row is the server's answer for a folder with no
                    ' subfolders, so no node is added for it.
                    If strDirectory = "File Not Found" Then
                        Exit Select
                    End If
                    nLeaf = aNode.Nodes.Add(Path & strDirectory, strDirectory)
                    GetDirectoryCount(nLeaf, Path & strDirectory & "\")
                Case Else

                    nLeaf = aNode.Nodes.Add(Path & "loading", "loading (" & dvDir.Count.ToString & " folders)")


            End Select
        Catch exp As Exception
            LogSystemException(exp, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the Data column from spBackupLocation, or an empty string if the call fails.
    ''' </summary>
    Public Function GetBackupPath() As String
        Try

            Dim ds As DataSet = SqlHelper.ExecuteDataset(SystemSettings.connectionMaster, CommandType.StoredProcedure, "spBackupLocation")
            Return EVDERELStrings.StringValue(ds, "Data")

        Catch exp As Exception
        End Try

        Return ""
    End Function

    ''' <summary>
    ''' On entry BackupPath is a server folder. On exit it is the share path of the new file when
    ''' SharePath is given, the compressed copy's path when SavePath is also given, or empty
    ''' otherwise or on failure. The result's second value carries the bare file name.
    ''' </summary>
    Public Function BackupDatabase(ByRef BackupPath As String, _
                                  Optional ByVal SharePath As String = "", _
                                  Optional ByVal SavePath As String = "", _
                                  Optional ByVal Comment As String = "") As UpdateResults Implements IBusiness.BackupDatabase

        Dim Results As New UpdateResults
        Try
            Dim strDBVersion As String = SystemDataRead(SU.SystemFields.SU.DatabaseVersion.ToString, SU.LookUpValues.Modules.SU)
            Dim arrParams() As SqlParameter
            ' The file name is the database name followed by the local time in yyyy-MM-dd_HHmmss
            ' form and .bak, so each backup gets a distinct name unless two run within the same
            ' second.
            Dim strFilename As String = SystemSettings.DatabaseName & "_" & Date.Now.ToString("yyyy-MM-dd_HHmmss") & ".bak"
            BackupPath = Path.Combine(BackupPath, strFilename)

            ReDim arrParams(6)
            arrParams(0) = New SqlParameter("@BackupLocation", BackupPath)
            arrParams(1) = New SqlParameter("@DatabaseName", SystemSettings.DatabaseName)
            arrParams(2) = New SqlParameter("@Comments", Comment)
            arrParams(3) = New SqlParameter("@DatabaseVersion", strDBVersion)
            arrParams(4) = New SqlParameter("@UserID", SystemSettings.CurrentUserID)
            arrParams(5) = New SqlParameter("@UserName", SystemSettings.CurrentUserName)
            arrParams(6) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)

            ' spListOrphans runs after the backup call, and any failure it raises is ignored so
            ' the backup result is not affected.
            SqlHelper.AsyncExecuteNonQuery(SystemSettings.connectionMaster, CommandType.StoredProcedure, "spBackup", arrParams)

            If Results.ErrorNumber = 0 Then
                Try
                    SqlHelper.AsyncExecuteNonQuery(SystemSettings.connectionString, CommandType.StoredProcedure, SU.Procedures.Process.spListOrphans.ToString, Nothing)
                Catch exp As Exception
                End Try
            End If

            Results = New UpdateResults(0, strFilename)

            If (Results.ErrorNumber = 0) AndAlso (SharePath <> "") Then
                BackupPath = Path.Combine(SharePath, strFilename)
            Else
                BackupPath = ""
            End If
            If (SavePath <> "") And (SharePath <> "") Then
                Dim data() As Byte = Nothing
                Dim fsIn As FileStream = Nothing
                Dim fsOut As FileStream = Nothing
                Dim GZip As GZipStream = Nothing

                Try
                    ' The share copy is read and written through GZipStream into SavePath with .gz
                    ' in place of .bak. The GZip stream leaves fsOut open so it can be closed
                    ' before fsOut in the Finally block, flushing its last compressed bytes first.
                    fsIn = New FileStream(BackupPath, FileMode.Open, FileAccess.Read, IO.FileShare.Read)
                    Dim CompressedPath As String = Path.Combine(SavePath, strFilename.Replace(".bak", ".gz"))
                    fsOut = New FileStream(CompressedPath, FileMode.Create, FileAccess.Write)
                    GZip = New GZipStream(fsOut, CompressionMode.Compress, True)
                    Dim unicode As New UTF8Encoding
                    ' Before the file data, a UTF-8 prefix is compressed: the current time, a run
                    ' of random printable characters whose length is today's day of month plus 11,
                    ' a fixed literal, then 17 more random characters. On the 5th, for example,
                    ' the first run is 16 characters long.
                    data = unicode.GetBytes(Date.Now.ToString("MM/dd/yyyy HH:mm:ss") & Me.Header(Date.Today.Day + 11) & "Y'($a&24^aB7sf_+5~ms" & Me.Header(17))
                    GZip.Write(data, 0, data.Length)

                    Dim intReadCount As Integer
                    ' Copies in 4096-byte steps counting down from the file length. For a
                    ' 10000-byte file, i is 10000, 5904 and 1808. The reads ask for 4096, 4096 and
                    ' 1808 bytes, 10000 in total, and only the bytes actually read are written.
                    For i As Long = fsIn.Length To 1 Step -4096
                        If i > 4096 Then
                            ReDim data(4096)
                        Else
                            ReDim data(i)
                        End If
                        intReadCount = fsIn.Read(data, 0, data.Length - 1)
                        GZip.Write(data, 0, intReadCount)
                    Next
                    BackupPath = CompressedPath
                Catch exp As Exception
                    Results = SystemExceptionMessage(exp)
                    Results.ErrorNumber = -1
                Finally
                    If Not fsIn Is Nothing Then
                        fsIn.Close()
                    End If
                    If Not GZip Is Nothing Then
                        GZip.Close()
                    End If
                    If Not fsOut Is Nothing Then
                        fsOut.Close()
                    End If
                End Try
            End If

        Catch exp As Exception
            Results = SystemExceptionMessage(exp)
            BackupPath = ""
        End Try

        Return Results
    End Function

    ''' <summary>
    ''' Runs spDBIntegrity and returns its MessageText. ErrorNumber becomes -999 unless the text
    ''' begins with CHECKDB's summary of zero allocation and zero consistency errors.
    ''' </summary>
    Public Function DbIntegrityCheck() As UpdateResults Implements IBusiness.DBIntegrityCheck
        Dim Result As New UpdateResults
        Try
            Dim ds As DataSet = SqlHelper.AsyncExecuteReaderToDataset(SystemSettings.connectionString, _
                                                                      CommandType.StoredProcedure, _
                                                                      SU.Procedures.Process.spDBIntegrity.ToString, _
                                                                      Nothing)
            Result.ResultMessage = EVDERELStrings.StringValue(ds, "MessageText")
            If Not Result.ResultMessage.StartsWith("CHECKDB found 0 allocation errors and 0 consistency errors") Then
                Result.ErrorNumber = -999
            End If

        Catch exp As Exception
            Return SystemExceptionMessage(exp)
        End Try

        Return Result
    End Function

    ''' <summary>
    ''' Builds a string of exactly Key_Chars random characters with codes 31 to 126.
    ''' </summary>
    Private Function Header(ByVal Key_Chars As Integer) As String
        Dim strKey As New StringBuilder
        While strKey.Length <> Key_Chars
            Randomize()
            ' Rnd is below 1, so the value rounds to 30 through 126. The check drops 30, and the
            ' loop repeats until enough characters have been kept. Randomize reseeds from the
            ' timer on each pass.
            Dim intChar As Integer = Rnd() * 96 + 30
            Try
                If intChar > 30 And intChar < 127 Then
                    strKey.Append(Chr(intChar))
                End If
            Catch exp As Exception

            End Try
        End While

        Return strKey.ToString
    End Function

    ''' <summary>
    ''' Kills the given session id if one is supplied, then every session that spConnections lists
    ''' for DataBaseName. Both can happen in one call.
    ''' </summary>
    Public Function KillConnection(ByVal SPID As String, ByVal DataBaseName As String) As UpdateResults
        Dim Results As New UpdateResults

        Try
            If SPID <> "" Then
                ' Integer.Parse makes a non-numeric SPID throw, and the outer Catch turns that
                ' into an error result before any command is sent.
                SqlHelper.ExecuteNonQuery(SystemSettings.connectionString, CommandType.Text, "Kill " & Integer.Parse(SPID).ToString)
            End If
            If DataBaseName <> "" Then
                Dim dvInfo As DataView = GetDataView("spConnections", "@DatabaseName", DataBaseName)
                For Each drv As DataRowView In dvInfo
                    Try
                        ' A failure on one session, such as one that has already ended, is ignored
                        ' so the remaining sessions are still killed.
                        SqlHelper.ExecuteNonQuery(SystemSettings.connectionString, CommandType.Text, "Kill " & Integer.Parse(drv("spid").ToString).ToString)
                    Catch exp As Exception

                    End Try
                Next
            End If
        Catch exp As Exception
            Results = SystemExceptionMessage(exp)
        End Try

        Return Results
    End Function


#End Region

End Class
