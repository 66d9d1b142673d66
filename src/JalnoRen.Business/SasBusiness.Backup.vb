Option Compare Text

Imports System.Text
Imports System.Xml.XPath
Imports System.Windows.Forms
Imports CookComputing.XmlRpc
Imports EVDEREL
Imports NortaNix
Imports SU = NortaNix.SU
Imports JalnoRen.Data

Imports System.Management
Imports System.IO
Imports System.IO.Compression

Partial Public Class SasBusiness

#Region " Backup "

    Public Function RestoreDatabase(ByVal fi As FileInfo, ByVal ServerSharePath As String, ByVal RestoreComment As String, ByVal RequirePassword As Boolean) As UpdateResults
        Dim ret As UpdateResults = Nothing
        Dim di As DirectoryInfo
        Dim resultsDataRow As DataRow
        Dim prms() As SqlClient.SqlParameter
        Dim nameParameters As SqlClient.SqlParameter()
        Dim databaseName As String
        Dim databaseLogName As String
        Dim dataFileLocation As String
        Dim connectionString As String
        Dim ds As DataSet
        Dim fData() As Byte
        Dim gzFile As GZipStream
        Dim destFile As FileStream
        Dim inFile As FileStream
        Dim bytesRead As Integer
        Dim bakUpName As String
        Dim enc As UTF8Encoding
        Dim stringInFileData As String
        Dim startFileData As Integer
        Dim lenth As Long
        Dim myFunction As Functions

        Dim dvWork As DataView

        Try
            ' RestoreDatabase returns Nothing on success and an UpdateResults only on failure. It
            ' optionally unpacks a .gz backup into ServerSharePath as a .bak, and gets the logical
            ' file names from the master connection. If a database with that name already exists,
            ' it may ask for a password. It then runs spRestore and re-creates the database user
            ' on the restored database. The share must exist first; otherwise error -999 is
            ' returned before anything is read or written.
            di = New DirectoryInfo(ServerSharePath)
            If Not di.Exists Then
                Return New UpdateResults(-999, "Cannot access """ & ServerSharePath & """")
            End If

            resultsDataRow = Me.GetDataRow("spDataFileLocation")
            ' The data file location is passed to spRestore as @DataFileLocation and is forced to
            ' end with a backslash, so a value such as Data becomes Data\ while Data\ is left
            ' unchanged.
            dataFileLocation = StringValue(resultsDataRow, "DataFileLocation")
            If Not dataFileLocation.EndsWith("\") Then
                dataFileLocation += "\"
            End If

            ' Option Compare Text makes this comparison case-insensitive, so both .gz and .GZ take
            ' the decompression path.
            If fi.Extension = ".gz" Then
                fData = Nothing
                inFile = Nothing
                destFile = Nothing
                gzFile = Nothing
                Try
                    inFile = New FileStream(fi.FullName, FileMode.Open, FileAccess.Read, FileShare.Read)

                    ' The unpacked file is written into the share under the same base name, e.g.
                    ' Sales.gz becomes Sales.bak. String.Replace is case-sensitive and replaces
                    ' every ".gz" in the name, not only the extension.
                    bakUpName = Path.Combine(di.FullName, fi.Name.Replace(".gz", ".bak"))
                    destFile = New FileStream(bakUpName, FileMode.Create, FileAccess.Write)
                    ' The GZipStream is created with leaveOpen False, so closing it also closes
                    ' inFile. The Finally block closes both anyway, which is harmless because
                    ' Close can be called twice.
                    gzFile = New GZipStream(inFile, CompressionMode.Decompress, False)
                    lenth = inFile.Length
                    bytesRead = 0
                    ' ReDim with upper bound 4096 gives 4097 elements. Every read asks for at most
                    ' 4096 bytes, so the last element is never filled.
                    ReDim fData(4096)

                    ' Only the first block is inspected for the marker string. Later blocks are
                    ' copied unchanged by the loop below.
                    bytesRead = gzFile.Read(fData, 0, 4096)
                    enc = New UTF8Encoding()
                    stringInFileData = enc.GetString(fData)
                    ' IndexOf returns a character index in the UTF-8 decoded text, which is then
                    ' used as a byte offset. The two agree only while everything before the marker
                    ' is single-byte text.
                    startFileData = stringInFileData.IndexOf("Y'($a&24^aB7sf_+5~ms")
                    ' When the marker is missing (-1) or starts before index 30, the first block
                    ' is written whole. Otherwise the marker and the bytes up to 37 past its start
                    ' are dropped. For example, a marker at 40 in a 4096-byte read writes from
                    ' offset 77 with count 4096-40-37 = 4019.
                    If startFileData < 30 Then
                        destFile.Write(fData, 0, bytesRead)
                    Else
                        destFile.Write(fData, startFileData + 37, bytesRead - startFileData - 37)
                    End If

                    ' The loop stops after a Read that returns 0. The last pass writes 0 bytes,
                    ' which does nothing.
                    Do
                        bytesRead = gzFile.Read(fData, 0, 4096)
                        destFile.Write(fData, 0, bytesRead)
                    Loop While bytesRead > 0

                    ' From here on fi refers to the unpacked .bak file, so the copy and restore
                    ' steps below never see the .gz name.
                    fi = New FileInfo(bakUpName)

                Catch exp As Exception
                    ret = Me.SystemExceptionMessage(exp)
                    ' ErrorNumber -1 marks a decompression failure and returns at once, separate
                    ' from the -999 results and from failures caught by the outer handler.
                    ret.ErrorNumber = -1
                    Return ret
                Finally
                    If inFile IsNot Nothing Then
                        inFile.Close()
                    End If
                    If gzFile IsNot Nothing Then
                        gzFile.Close()
                    End If
                    If destFile IsNot Nothing Then
                        destFile.Close()
                    End If
                End Try
            End If

            ' A file already in the share is used in place; one from elsewhere is copied in,
            ' overwriting any file of the same name. The comparison is case-insensitive under
            ' Option Compare Text.
            If fi.Directory.FullName <> di.FullName Then
                fi.CopyTo(Path.Combine(di.FullName, fi.Name), True)
            End If
            ' The server is given the file name under GetBackupPath rather than ServerSharePath,
            ' so the file placed in the share above must be reachable there. spRestoreNames
            ' supplies the logical data and log names needed by spRestore.
            ds = SqlHelper.ExecuteDataset(SystemSettings.connectionMaster, CommandType.StoredProcedure, "spRestoreNames", New SqlClient.SqlParameter("@RestoreLocation", Path.Combine(Me.GetBackupPath, fi.Name)))

            databaseName = StringValue(ds, "DatabaseName")
            databaseLogName = StringValue(ds, "DatabaseLogName")
            myFunction = New Functions
            ' The password gate applies only when RequirePassword is set and the backup is not
            ' SU_1_INSTALL, matched case-insensitively. The user is only asked when a database of
            ' that name is already listed.
            If RequirePassword AndAlso databaseName <> "SU_1_INSTALL" Then
                dvWork = myFunction.GetDatabase(0, "")
                ' Single quotes are doubled so a name such as O'Brien stays a valid RowFilter
                ' string literal.
                dvWork.RowFilter = "name = '" & Replace(databaseName, "'", "''") & "'"
                If dvWork.Count > 0 Then
                    If Not F5KeyValidate() Then
                        Return New UpdateResults(-999, "Database already exists on server.")
                    End If
                End If
            End If

            ' Upper bound 7 gives exactly the eight parameters spRestore receives, including the
            ' current user's ID, name and key for its record.
            prms = New System.Data.SqlClient.SqlParameter(7) {}
            prms(0) = New System.Data.SqlClient.SqlParameter("@RestoreLocation", Path.Combine(Me.GetBackupPath, fi.Name))
            prms(1) = New System.Data.SqlClient.SqlParameter("@DataFileLocation", dataFileLocation)
            prms(2) = New System.Data.SqlClient.SqlParameter("@LogicalNameData", databaseName)
            prms(3) = New System.Data.SqlClient.SqlParameter("@LogicalNameLog", databaseLogName)
            prms(4) = New System.Data.SqlClient.SqlParameter("@Comments", RestoreComment)
            prms(5) = New System.Data.SqlClient.SqlParameter("@UserID", SystemSettings.CurrentUserID)
            prms(6) = New System.Data.SqlClient.SqlParameter("@UserName", SystemSettings.CurrentUserName)
            prms(7) = New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
            nameParameters = prms

            SqlHelper.AsyncExecuteNonQuery(SystemSettings.connectionMaster, CommandType.StoredProcedure, "spRestore", nameParameters)

            ' The restored database is addressed by swapping in its name as Initial Catalog. With
            ' an override string, the swap only happens if it contains exactly ";Initial
            ' Catalog=EVDEREL_Functions;". String.Replace is case-sensitive, so any other spelling
            ' leaves the catalog unchanged.
            If SystemSettings.OverrideConnectionString = "" Then
                connectionString = "Data Source=" & SystemSettings.ServerName & ";Initial Catalog=" & _
                    databaseName & ";" & myFunction.FileNameGenerator("AppUser") & myFunction.AppUser
            Else
                connectionString = SystemSettings.OverrideConnectionString.Replace(";Initial Catalog=EVDEREL_Functions;", ";Initial Catalog=" & databaseName & ";")
            End If

            ' These four commands run in order against the restored database using names read
            ' through ReadRegistry, with quotes doubled. They set the owner, drop and re-add the
            ' user, then put it in the su_app role.
            SqlHelper.ExecuteNonQuery(connectionString, CommandType.Text, "sp_changedbowner '" & Replace(myFunction.ReadRegistry("òèéîï"), "'", "''") & "';")
            SqlHelper.ExecuteNonQuery(connectionString, CommandType.Text, "sp_dropuser '" & Replace(myFunction.ReadRegistry("ðõíá"), "'", "''") & "';")
            SqlHelper.ExecuteNonQuery(connectionString, CommandType.Text, "sp_adduser '" & Replace(myFunction.ReadRegistry("ðõíá"), "'", "''") & "';")
            SqlHelper.ExecuteNonQuery(connectionString, CommandType.Text, "sp_addrolemember  'su_app', '" & Replace(myFunction.ReadRegistry("ðõíá"), "'", "''") & "';")

            ' DbOnly True skips the first two scripts in UpdateDone and runs only its last two.
            Me.UpdateDone(True, databaseName)

            ' Clearing all pools stops later code from reusing pooled connections opened before
            ' the restore.
            SqlClient.SqlConnection.ClearAllPools()
            myFunction = Nothing
        Catch exp As Exception
            ' Any failure in the steps above, including exceptions rethrown by UpdateDone, ends
            ' here and becomes the returned result.
            ret = Me.SystemExceptionMessage(exp)
        End Try

        Return ret

    End Function

    ''' <summary>
    ''' ListBackups merges the backup catalogue from spBackupsSearch with the files found on disk.
    ''' It returns a DirectoryList table, or Nothing on any failure. ValidConnection becomes False
    ''' only on a SqlException and True only when a dataset comes back; otherwise it keeps the
    ''' caller's value.
    ''' </summary>
    Public Function ListBackups(ByVal SharePath As String, ByVal LocalPath As String, ByRef ValidConnection As Boolean) As DataTable
        Dim cn As SqlClient.SqlConnection = Nothing
        Dim ds As DataSet
        Dim dt As DataTable
        Try
            Try
                cn = SqlHelper.GetConnection(Me.ConnectionString)
                ds = SqlHelper.ExecuteDataset(cn, CommandType.StoredProcedure, "spBackupsSearch", Nothing)
            Catch exp As SqlClient.SqlException
                ValidConnection = False
                Return Nothing
            Catch exp As SystemException
                ' Non-SQL system errors are logged rather than reported through ValidConnection,
                ' and still return Nothing.
                LogSystemException(exp, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
                Return Nothing
            End Try
            If ds IsNot Nothing Then
                ValidConnection = True
                ds.DataSetName = "spBackupsSearch"
                ' Clone copies only the columns of the search result, so the returned table starts
                ' empty with the catalogue's schema.
                dt = ds.Tables(0).Clone
                dt.TableName = "DirectoryList"
                ds.Tables(0).TableName = "spBackupsSearch"
                Dim dvSearch As New DataView(ds.Tables(0))
                ' Three scans append to the same table in order: .bak files on the share flagged
                ' BackupOnServer, then .gz and .bak files in LocalPath flagged BackupCopy.
                dt = ListBackups(".bak", SharePath, True, False, dt, dvSearch)
                dt = ListBackups(".gz", LocalPath, False, True, dt, dvSearch)
                dt = ListBackups(".bak", LocalPath, False, True, dt, dvSearch)
                Return dt
            End If
        Catch exp As Exception
            LogSystemException(exp, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' The connection is closed and disposed on every exit path, including the early
            ' Returns inside the inner Try.
            If Not cn Is Nothing Then
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
                cn.Dispose()
            End If
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' This overload appends one row per matching file in Path and returns the same table. An empty
    ''' Path returns it untouched, and a missing folder adds nothing. Errors are logged, and the
    ''' rows added so far are kept.
    ''' </summary>
    Private Function ListBackups(ByVal Extension As String, ByVal Path As String, ByVal BackupOnServer As Boolean, ByVal BackupCopy As Boolean, ByVal dt As DataTable, ByVal dvSearch As DataView) As DataTable
        Dim di As DirectoryInfo
        Dim fis() As FileInfo
        Dim fi As FileInfo
        Dim newRow As DataRow

        Try
            If Path = "" Then Return dt
            ' The ReadOnly column is not part of the catalogue schema. It is added once, on the
            ' first call that gets past the empty-path check.
            If dt.Columns.IndexOf("ReadOnly") < 0 Then
                dt.Columns.Add("ReadOnly", GetType(System.Boolean))
            End If
            di = New DirectoryInfo(Path)
            If di.Exists Then
                fis = di.GetFiles("*" & Extension)
                For Each fi In fis
                    ' ToLower makes these two name exclusions case-insensitive.
                    If fi.Name.ToLower.Contains("evderel_functions") Then Continue For
                    If fi.Name.ToLower.Contains("evderel_updates") Then Continue For
                    newRow = dt.NewRow
                    newRow("CreatedTime") = fi.LastWriteTime
                    newRow("BackupFileName") = fi.Name
                    newRow("BackupPath") = fi.FullName
                    ' The size is stored in megabytes, e.g. 5242880 bytes gives 5.
                    newRow("FileSize") = fi.Length / (1024 * 1024)
                    newRow("BackupOnServer") = BackupOnServer
                    newRow("BackupCopy") = BackupCopy
                    newRow("ReadOnly") = fi.IsReadOnly

                    ' A .gz file is matched under its .bak name so that a compressed copy picks up
                    ' the catalogue entry of its .bak. The LIKE pattern matches any BackupPath
                    ' ending in that name.
                    dvSearch.RowFilter = "BackupPath like '%" & fi.Name.Replace(".gz", ".bak").Replace("'", "''") & "'"
                    ' Catalogue data is copied only for exactly one match. With none or several,
                    ' the row keeps only file-system values. CreatedTime is then overwritten by
                    ' the catalogue time rather than the file's write time.
                    If dvSearch.Count = 1 Then
                        With dvSearch(0).Row
                            newRow("DatabaseName") = .Item("DatabaseName")
                            newRow("Comments") = .Item("Comments")
                            newRow("DatabaseVersion") = .Item("DatabaseVersion")
                            newRow("UserID") = .Item("UserID")
                            newRow("UserName") = .Item("UserName")
                            newRow("CreatedTime") = .Item("CreatedTime")
                        End With
                    End If
                    dt.Rows.Add(newRow)
                Next
                ' AcceptChanges marks the added rows as unchanged, so they appear as loaded data
                ' rather than pending inserts.
                dt.AcceptChanges()
            End If

        Catch exp As Exception
            LogSystemException(exp, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' The gate passes without a prompt in developer mode. Otherwise the typed text must equal a
    ''' value derived from today's date in MMddyy form, passed through NumberString and then
    ''' ReverseString. The comparison is case-insensitive under Option Compare Text.
    ''' </summary>
    Private Function F5KeyValidate() As Boolean
        Dim sr As String
        Try
            If SystemSettings.Developer Then Return True
            sr = InputBox("Enter password", SystemSettings.ApplicationTitle)
            ' InputBox returns an empty string when cancelled, so cancelling and entering nothing
            ' both fail without a message.
            If sr = "" Then Return False
            If sr = ReverseString(NumberString(Date.Today.ToString("MMddyy"))) Then
                Return True
            Else
                MessageBox.Show("Invalid password.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch exp As Exception
        End Try
        Return False
    End Function

    ''' <summary>
    ''' UpdateDone runs setup scripts against DbName, using the same catalog swap as
    ''' RestoreDatabase. The connection string here is built from the FunctionUser name instead of
    ''' AppUser. Each script's text comes from ReadRegistry. The first two run only when DbOnly is
    ''' False; the last two always run, in order. RestoreDatabase calls this with DbOnly True.
    ''' </summary>
    Public Sub UpdateDone(ByVal DbOnly As Boolean, ByVal DbName As String)
        Dim myFunction As Functions
        Dim sqlRole As String
        Dim sqlApp As String
        Dim connectionString As String

        Try
            myFunction = New Functions
            If SystemSettings.OverrideConnectionString = "" Then
                connectionString = "Data Source=" & SystemSettings.ServerName & ";Initial Catalog=" & _
                    DbName & ";" & myFunction.FileNameGenerator("FunctionUser") & myFunction.AppUser
            Else
                connectionString = SystemSettings.OverrideConnectionString.Replace(";Initial Catalog=EVDEREL_Functions;", ";Initial Catalog=" & DbName & ";")
            End If

            If Not DbOnly Then
                sqlApp = myFunction.ReadRegistry("éæ" & ChrW(&HA0) & "îïô" & ChrW(&HA0) & "åøéóôó¨óåìåãô" & ChrW(&HA0) & "ª" & ChrW(&HA0) & "æòïí" & ChrW(&HA0) & _
                    "óùó®óåòöåòßðòéîãéðáìó" & ChrW(&HA0) & "÷èåòå" & ChrW(&HA0) & "îáíå" & ChrW(&HA0) & "½" & ChrW(&HA0) & "§ÓÉÆ§©" & ChrW(&H8D) & ChrW(&H8A) & ChrW(&H89) & _
                    "ãòåáôå" & ChrW(&HA0) & "ìïçéî" & ChrW(&HA0) & "ÓÉÆ" & ChrW(&HA0) & ChrW(&H8D) & ChrW(&H8A) & ChrW(&H89) & ChrW(&HA0) & ChrW(&HA0) & _
                    "÷éôè" & ChrW(&HA0) & "ðáóó÷ïòä" & ChrW(&HA0) & "½" & ChrW(&HA0) & "§ÓÉÆÁçåîô§¬" & ChrW(&HA0) & ChrW(&H8D) & ChrW(&H8A) & ChrW(&H89) & ChrW(&HA0) & ChrW(&HA0) & _
                    "äåæáõìôßäáôáâáóå" & ChrW(&HA0) & "½" & ChrW(&HA0) & "ÛíáóôåòÝ¬" & ChrW(&HA0) & ChrW(&H8D) & ChrW(&H8A) & ChrW(&H89) & ChrW(&HA0) & ChrW(&HA0) & _
                    "äåæáõìôßìáîçõáçå" & ChrW(&HA0) & "½" & ChrW(&HA0) & "ÛõóßåîçìéóèÝ¬" & ChrW(&HA0) & ChrW(&H8D) & ChrW(&H8A) & ChrW(&H89) & ChrW(&HA0) & ChrW(&HA0) & _
                    "ãèåãëßåøðéòáôéïî" & ChrW(&HA0) & "½" & ChrW(&HA0) & "ïææ¬" & ChrW(&HA0) & ChrW(&H8D) & ChrW(&H8A) & ChrW(&H89) & ChrW(&HA0) & ChrW(&HA0) & _
                    "ãèåãëßðïìéãù½ïææ»")
                SqlHelper.ExecuteNonQuery(connectionString, CommandType.Text, sqlApp)

                sqlRole = myFunction.ReadRegistry("éæ" & ChrW(&HA0) & "îïô" & ChrW(&HA0) & "åøéóôó¨óåìåãô" & ChrW(&HA0) & "ª" & ChrW(&HA0) & "æòïí" & ChrW(&HA0) & _
                    "óùó®óåòöåòßðòéîãéðáìó" & ChrW(&HA0) & "÷èåòå" & ChrW(&HA0) & "îáíå" & ChrW(&HA0) & "½" & ChrW(&HA0) & "§ÓÕÉÂáãëõðÁçåîô§©" & ChrW(&H8D) & ChrW(&H8A) & ChrW(&H89) & _
                    "ãòåáôå" & ChrW(&HA0) & "ìïçéî" & ChrW(&HA0) & "ÓÕÉÂáãëõðÁçåîô" & ChrW(&HA0) & ChrW(&H8D) & ChrW(&H8A) & ChrW(&H89) & ChrW(&HA0) & ChrW(&HA0) & _
                    "÷éôè" & ChrW(&HA0) & "ðáóó÷ïòä" & ChrW(&HA0) & "½" & ChrW(&HA0) & "§ÓÕÉÂáãëõðó§¬" & ChrW(&HA0) & ChrW(&H8D) & ChrW(&H8A) & ChrW(&H89) & ChrW(&HA0) & ChrW(&HA0) & _
                    "äåæáõìôßäáôáâáóå" & ChrW(&HA0) & "½" & ChrW(&HA0) & "ÛíáóôåòÝ¬" & ChrW(&HA0) & ChrW(&H8D) & ChrW(&H8A) & ChrW(&H89) & ChrW(&HA0) & ChrW(&HA0) & _
                    "äåæáõìôßìáîçõáçå" & ChrW(&HA0) & "½" & ChrW(&HA0) & "ÛõóßåîçìéóèÝ¬" & ChrW(&HA0) & ChrW(&H8D) & ChrW(&H8A) & ChrW(&H89) & ChrW(&HA0) & ChrW(&HA0) & _
                    "ãèåãëßåøðéòáôéïî" & ChrW(&HA0) & "½" & ChrW(&HA0) & "ïææ¬" & ChrW(&HA0) & ChrW(&H8D) & ChrW(&H8A) & ChrW(&H89) & ChrW(&HA0) & ChrW(&HA0) & _
                    "ãèåãëßðïìéãù½ïææ»")
                SqlHelper.ExecuteNonQuery(connectionString, CommandType.Text, sqlRole)
            End If

            Dim sql1 As String
            sql1 = myFunction.ReadRegistry("éæ" & ChrW(&HA0) & "îïô" & ChrW(&HA0) & "åøéóôó¨óåìåãô" & ChrW(&HA0) & "ª" & ChrW(&HA0) & "æòïí" & ChrW(&HA0) & _
                "óùó®äáôáâáóåßðòéîãéðáìó" & ChrW(&HA0) & "÷èåòå" & ChrW(&HA0) & "îáíå" & ChrW(&HA0) & "½" & ChrW(&HA0) & "§ÓÉÆ§©" & ChrW(&HA0) & ChrW(&H8D) & ChrW(&H8A) & _
                ChrW(&HA0) & ChrW(&HA0) & ChrW(&HA0) & "åøåã" & ChrW(&HA0) & "óðßáääõóåò" & ChrW(&HA0) & "§ÓÉÆ§")
            SqlHelper.ExecuteNonQuery(connectionString, CommandType.Text, sql1)

            Dim sql2 As String
            sql2 = myFunction.ReadRegistry("éæ" & ChrW(&HA0) & "îïô" & ChrW(&HA0) & "åøéóôó¨óåìåãô" & ChrW(&HA0) & "ª" & ChrW(&HA0) & "æòïí" & ChrW(&HA0) & _
                "óùó®äáôáâáóåßðòéîãéðáìó" & ChrW(&HA0) & "÷èåòå" & ChrW(&HA0) & "îáíå" & ChrW(&HA0) & "½" & ChrW(&HA0) & "§ÓÕÉÂáãëõðÁçåîô§©" & ChrW(&HA0) & ChrW(&H8D) & ChrW(&H8A) & _
                ChrW(&HA0) & ChrW(&HA0) & ChrW(&HA0) & "âåçéî" & ChrW(&H8D) & ChrW(&H8A) & _
                ChrW(&HA0) & ChrW(&HA0) & ChrW(&HA0) & ChrW(&HA0) & ChrW(&HA0) & ChrW(&HA0) & "åøåã" & ChrW(&HA0) & "óðßáääõóåò" & ChrW(&HA0) & "§ÓÕÉÂáãëõðÁçåîô§" & ChrW(&H8D) & ChrW(&H8A) & _
                ChrW(&HA0) & ChrW(&HA0) & ChrW(&HA0) & ChrW(&HA0) & ChrW(&HA0) & ChrW(&HA0) & "åøåã" & ChrW(&HA0) & "óðßáääòïìåíåíâåò" & ChrW(&HA0) & "§äâßâáãëõðïðåòáôïò§¬" & ChrW(&HA0) & "§ÓÕÉÂáãëõðÁçåîô§" & ChrW(&H8D) & ChrW(&H8A) & _
                ChrW(&HA0) & ChrW(&HA0) & ChrW(&HA0) & "åîä»")
            SqlHelper.ExecuteNonQuery(connectionString, CommandType.Text, sql2)

        Catch exp As Exception
            ' Throw rethrows with the original stack trace, so callers such as RestoreDatabase
            ' report the failure.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' FormInformation returns Nothing when no connection string is configured or the query fails;
    ''' failures are logged. The dataset is keyed by form name, machine name, category flag and the
    ''' current user's key. The key parameter's name comes from SU.Fields.uk.
    ''' </summary>
    Public Function FormInformation(ByVal FormName As String, ByVal GetCategories As Boolean) As DataSet Implements IBusiness.FormInformation
        Dim prms() As System.Data.SqlClient.SqlParameter
        Try
            If SystemSettings.connectionString = "" Then Return Nothing
            ReDim prms(3)
            prms(0) = New System.Data.SqlClient.SqlParameter("@ID", FormName)
            prms(1) = New System.Data.SqlClient.SqlParameter("@MachineName", System.Environment.MachineName)
            prms(2) = New System.Data.SqlClient.SqlParameter("@MenuCategories", GetCategories)
            prms(3) = New System.Data.SqlClient.SqlParameter("@" & SU.Fields.uk.ToString, SystemSettings.CurrentUserKey)

            Return GetDataSet(SU.Procedures.[Select].spFormInformation.ToString, prms)
        Catch exp As Exception
            LogSystemException(exp, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return Nothing
    End Function

    Public Function FormPermission(ByVal ds As DataSet, ByVal FormModule As NortaNix.SU.LookUpValues.Modules, ByVal FormType As SU.FormTypes) As NortaNix.SU.LookUpValues.PermissionTypes Implements IBusiness.FormPermission
        Try
            ' In developer mode, a dataset with no permission rows shows a message and grants
            ' GodMode. Outside developer mode, the Rows(0) lookup below throws, which the handler
            ' turns into NoAccess.
            If SystemSettings.Developer Then
                If ds.Tables(SU.Tables.Permissions.ToString).Rows.Count = 0 Then
                    MessageBox.Show("Developer: cannot load form permissions")
                    Return NortaNix.SU.LookUpValues.PermissionTypes.GodMode
                End If
            End If
            Dim mPermission As NortaNix.SU.LookUpValues.PermissionTypes
            mPermission = SystemSettings.ModulePermission(FormModule.ToString, FormType.ToString)
            ' Without Load rights from the module permission combined with the form's own
            ' permission, the form is not opened at all.
            If FormRights("Load", mPermission, ds.Tables(SU.Tables.Permissions.ToString).Rows(0).Item(SU.Fields.FormPermission.ToString)) = False Then
                Return SU.LookUpValues.PermissionTypes.NoAccess
            End If

            ' Or evaluates all three conditions. For multi-record forms, list forms or forms with
            ' a user limit above 0, a stored form permission overrides the module permission.
            If BooleanValue(ds, SU.Fields.MultipleRecords.ToString) = True Or FormType = SU.FormTypes.List Or IntegerValue(ds, SU.Fields.UserLimit.ToString) > 0 Then
                If ds.Tables(SU.Tables.Permissions.ToString).Rows(0).Item(SU.Fields.FormPermission.ToString) Is Nothing OrElse ds.Tables(SU.Tables.Permissions.ToString).Rows(0).Item(SU.Fields.FormPermission.ToString) Is DBNull.Value Then
                    Return mPermission
                Else
                    ' Enum.Parse accepts either a member name or its number as text. A value that
                    ' does not parse throws and ends as NoAccess.
                    Return CType([Enum].Parse(GetType(NortaNix.SU.LookUpValues.PermissionTypes), ds.Tables(SU.Tables.Permissions.ToString).Rows(0).Item(SU.Fields.FormPermission.ToString).ToString), Integer)
                End If
            Else
                ' Other forms use the module permission only for supervisors; everyone else gets
                ' NoDefinition.
                If SystemSettings.Supervisor Then
                    Return mPermission
                Else
                    Return NortaNix.SU.LookUpValues.PermissionTypes.NoDefinition
                End If
            End If

        Catch exp As Exception
            LogSystemException(exp, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return SU.LookUpValues.PermissionTypes.NoAccess
    End Function

    ''' <summary>
    ''' GodMode and Supervisor pass every action. A DBNull or empty form permission falls back to
    ''' the module permission. A form permission that cannot be parsed is treated as NoAccess. A
    ''' Nothing form permission throws on ToString and ends as False through the outer handler.
    ''' </summary>
    Protected Overloads Function FormRights(ByVal FormAction As String, ByVal ModulePermission As NortaNix.SU.LookUpValues.PermissionTypes, ByVal FormPermission As Object) As Boolean Implements JalnoRen.Interfaces.IBusiness.FormRights

        Try

            If SystemSettings.GodMode Or SystemSettings.Supervisor Then Return True

            If FormPermission Is DBNull.Value OrElse FormPermission.ToString = "" Then Return FormRights(FormAction, ModulePermission)
            Try
                Return FormRights(FormAction, CType([Enum].Parse(GetType(NortaNix.SU.LookUpValues.PermissionTypes), FormPermission.ToString), Integer))
            Catch exp As Exception
                Return FormRights(FormAction, SU.LookUpValues.PermissionTypes.NoAccess)
            End Try

        Catch exp As Exception
            LogSystemException(exp, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Locked, ReadOnly and Disabled allow only the "Load" action, matched case-insensitively, e.g.
    ''' ReadOnly with "Save" gives False. GodMode allows everything. NoAccess and every other value
    ''' deny, unless the user is in GodMode or is a supervisor.
    ''' </summary>
    Protected Overloads Function FormRights(ByVal FormAction As String, ByVal Permission As NortaNix.SU.LookUpValues.PermissionTypes) As Boolean Implements JalnoRen.Interfaces.IBusiness.FormRights

        If SystemSettings.GodMode Or SystemSettings.Supervisor Then Return True
        Select Case Permission
            Case SU.LookUpValues.PermissionTypes.NoAccess
                Return False

            Case SU.LookUpValues.PermissionTypes.Locked, SU.LookUpValues.PermissionTypes.ReadOnly, SU.LookUpValues.PermissionTypes.Disabled

                If FormAction = "Load" Then
                    Return True
                Else
                    Return False
                End If

            Case NortaNix.SU.LookUpValues.PermissionTypes.GodMode
                Return True

            Case Else
                Return False

        End Select
        Return False
    End Function

#End Region

End Class
