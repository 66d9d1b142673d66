' Brings a customer database up to the newest script version held in a separate updates database,
' then syncs customer data from that source. ProcessDBChanges reads the current version and runs
' each newer script through ExecuteScript in version order. It then runs the module, customer, tax
' and reindex steps. ExecuteScript splits a script on GO lines and records each step through
' VersionAttemptUpdate before running it. It resumes from the step stored by an earlier failed
' attempt. UpdateTaxes, UpdateCustomers, UpdateProducts and ExecuteScript each set up and open the
' shared cnMain field and close it in a Finally block, so they must run one after another.
Option Explicit On
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Threading
Imports NortaNix
Imports EVDEREL

Public Class clsVersionUpdate

#Region " Properties "
    ''' <summary>
    ''' Controls written during the update; the caller must assign all three before
    ''' ProcessDBChanges, since ExecuteScript, VersionAttemptUpdate, ReindexDB and ProcessDBChanges
    ''' write to them without checking for Nothing.
    ''' </summary>
    Public Property OutputProgressBar As ProgressBar
    Public Property OutputVersion As Label
    Public Property OutputStep As Label

    ''' <summary>
    ''' Connection string for the updates database that supplies version scripts, customer fields
    ''' and module lists; it is only handed to data adapters through OpenDataset.
    ''' </summary>
    Private Property SUIUPDATES_ConnectionString As String = ""

    ''' <summary>
    ''' Latest SQL Server info message, such as PRINT output, raised on cnMain during the current
    ''' step; PrintOutput moves it into SQLMessageLastOne and clears it.
    ''' </summary>
    Private Property SQLMessage As String = ""
    Private Property SQLMessageLastOne As String = ""

    ''' <summary>
    ''' Set by ProcessDBChanges for each pending row and read by ExecuteScript and the
    ''' step-recording methods; ExecuteScript trims and rewrites UpdateScript in place before
    ''' splitting it.
    ''' </summary>
    Private Property UpdateVersion As String = ""
    Private Property UpdateScript As String = ""
    Private Property DBName As String = ""

    ''' <summary>
    ''' One connection object shared in sequence; each user sets ConnectionString before opening it
    ''' and closes and disposes it in its Finally, so two of these methods must never run at once.
    ''' </summary>
    Private Property cnMain As New SqlConnection

    Private Event InfoMessage As SqlInfoMessageEventHandler

#End Region

    ''' <summary>
    ''' The main connection string goes into the shared SystemSettings value rather than a field, so
    ''' GetDBVersion, OpenDataset and every method that opens cnMain read it from there.
    ''' </summary>
    Public Sub New(ByVal strDBConnectionString As String,
                   ByVal strSUIUPDATES_ConnectionString As String,
                   ByVal strDBName As String)

        'Connection Strings
        SystemSettings.connectionString = strDBConnectionString
        Me.SUIUPDATES_ConnectionString = strSUIUPDATES_ConnectionString

        'Strings
        Me.DBName = strDBName

    End Sub

#Region " Main "

    ''' <summary>
    ''' Reads the stored DatabaseVersion through the main connection; if that row is missing,
    ''' Rows(0) throws and ProcessDBChanges returns False before any script runs.
    ''' </summary>
    Private Function GetDBVersion() As String
        Dim ds As DataSet
        Dim strReturnValue As String

        ds = OpenDataset("select SystemFieldValue From tsuSystemFields where SystemFieldName = 'DatabaseVersion'")

        strReturnValue = ds.Tables(0).Rows(0).Item(0).ToString()

        Return strReturnValue

    End Function
    ''' <summary>
    ''' Returns False as soon as a script fails or anything here throws; the module, customer, tax
    ''' and reindex steps run only after every pending script has succeeded.
    ''' </summary>
    Public Function ProcessDBChanges() As Boolean

        Dim cnSUIUPDATES As SqlConnection
        Dim ds As DataSet
        Dim clsBusinessData As JalnoRen.Business.SasBusiness
        Dim strDBVersion As String

        Try
            'get the current version
            strDBVersion = GetDBVersion()

            'need to connection to SUIUPDATES for 
            cnSUIUPDATES = New Data.SqlClient.SqlConnection
            ' The connection is never opened here; SqlDataAdapter.Fill opens a closed connection
            ' for its query and closes it again, which is how OpenDataset uses it here and in
            ' UpdateProducts and UpdateCustomers.
            cnSUIUPDATES.ConnectionString = SUIUPDATES_ConnectionString

            'get that information
            ds = OpenDataset("select * from tsuVersions WHERE VersionID > '" & strDBVersion.Replace("'", "''") & "' order by VersionID", cnSUIUPDATES)

            ' Pending rows are applied in the order returned; the first failing script stops the
            ' loop and leaves the later versions for a later run.
            For intLoop As Integer = 0 To ds.Tables(0).Rows.Count - 1

                UpdateVersion = ds.Tables(0).Rows(intLoop).Item("VersionID").ToString
                UpdateScript = ds.Tables(0).Rows(intLoop).Item("VersionScript").ToString

                If ExecuteScript() = False Then
                    Return False
                End If

            Next

            'flag the db setup as undone
            clsBusinessData = New JalnoRen.Business.SasBusiness
            clsBusinessData.UpdateDone(False, DBName)

            ' UpdateProducts, UpdateCustomers and UpdateTaxes log their own errors and never
            ' throw, so a failure in one does not stop the next or change the True result.
            UpdateProducts(cnSUIUPDATES)

            UpdateCustomers(cnSUIUPDATES)

            ' strDBVersion was read before any script ran, so the tax procedure receives the
            ' version the database had at the start of this run, not the version just reached.
            UpdateTaxes(strDBVersion)

            'index the database to help it run faster
            If SystemSettings.Developer = False Then
                ' Any reindex error is discarded inside ReindexDB, so it cannot turn this result
                ' False.
                ReindexDB()
            End If

            ' Fills the bar to show completion; the DoEvents calls and the half-second pause let
            ' the label and bar repaint before the caller moves on.
            Me.OutputProgressBar.Value = Me.OutputProgressBar.Maximum
            Application.DoEvents()
            Application.DoEvents()
            Thread.Sleep(500)

            Return True

        Catch ex As Exception

            ExceptionHandling.LogException(ex, MethodBase.GetCurrentMethod().Name, "")

            Return False

        End Try


    End Function

#End Region

#Region " Product Updates "

    ''' <summary>
    ''' Runs the tax table update procedure on the main database; any failure is logged and
    ''' swallowed.
    ''' </summary>
    Private Sub UpdateTaxes(ByVal strDBVersion As String)

        Try

            'setup db connection
            cnMain.ConnectionString = SystemSettings.connectionString
            cnMain.Open()

            'execute stored procedure
            Dim cmdMain As New SqlCommand("spprTaxTablesUpdateProcess", cnMain)
            cmdMain.CommandType = CommandType.StoredProcedure
            cmdMain.Parameters.Add(New Data.SqlClient.SqlParameter("@DatabaseVersion", strDBVersion))
            cmdMain.ExecuteNonQuery()

        Catch ex As Exception

            ExceptionHandling.LogException(ex, MethodBase.GetCurrentMethod().Name, "")

        Finally

            'dispose of db connection
            If cnMain IsNot Nothing AndAlso cnMain.State <> ConnectionState.Closed Then
                cnMain.Close()
            End If
            ' Each later user of cnMain sets ConnectionString again before its own Open.
            cnMain.Dispose()

        End Try

    End Sub
    ''' <summary>
    ''' Copies five customer fields from the updates database into the main database row for the
    ''' same CustomerKey, but only the fields whose values differ.
    ''' </summary>
    Private Sub UpdateCustomers(ByVal cnSUIUPDATES As SqlConnection)

        Try

            'table compare was taking way too long to run
            'used a db fields compare instead

            'setup db connection
            cnMain.ConnectionString = SystemSettings.connectionString
            cnMain.Open()

            Dim dsCustomersMainDB As DataSet
            Dim dsCustomersSUIUPDATES As DataSet

            dsCustomersSUIUPDATES = OpenDataset("SELECT CustomerName1, CustomerName2, CustomerName3, NumberOfFederalIDs, Setup " _
                                                & " FROM dbo.tsuCustomers " _
                                                & " where CustomerKey=" & SystemSettings.CustomerKey.ToString, cnSUIUPDATES)

            ' Both queries expect a row for the current CustomerKey; if either returns none,
            ' Rows(0) throws and the error is only logged, leaving the customer row unchanged.
            dsCustomersMainDB = OpenDataset("SELECT CustomerName1, CustomerName2, CustomerName3, NumberOfFederalIDs, Setup " _
                               & " FROM dbo.tsuCustomers " _
                               & " where CustomerKey=" & SystemSettings.CustomerKey.ToString, cnMain)
            'compare each field

            Dim strFullSQLStatement As New Text.StringBuilder
            Dim dc As DataColumn

            ' Columns come from the updates query and are compared by name against the main row;
            ' one assignment is appended per differing column, e.g. if only NumberOfFederalIDs
            ' differs a single assignment for it is added, and the text from SQLExpression goes
            ' straight into the statement.
            With dsCustomersSUIUPDATES.Tables(0)

                For Each dc In .Columns
                    If EVDERELData.DataCompare(.Rows(0).Item(dc.ColumnName),
                                           dsCustomersMainDB.Tables(0).Rows(0).Item(dc.ColumnName)) = False Then
                        EVDERELStrings.StringBuilderAppend(strFullSQLStatement, "Update tsuCustomers Set ", ", ", dc.ColumnName & "=" & EVDERELData.SQLExpression(.Rows(0).Item(dc.ColumnName), dc.DataType))
                    End If
                Next

            End With

            'if any data was changed then update the database
            If strFullSQLStatement.Length > 0 Then

                Dim cmd As New SqlCommand

                ' Only this customer's row is updated, the row compared above.
                cmd.Connection = cnMain
                cmd.CommandText = strFullSQLStatement.ToString & " where CustomerKey=@CustomerKey"
                cmd.Parameters.AddWithValue("@CustomerKey", SystemSettings.CustomerKey.ToString)
                cmd.ExecuteNonQuery()

            End If

        Catch ex As Exception

            ExceptionHandling.LogException(ex, MethodBase.GetCurrentMethod().Name, "")

        Finally

            'dispose of db connection
            If cnMain IsNot Nothing AndAlso cnMain.State <> ConnectionState.Closed Then
                cnMain.Close()
            End If
            cnMain.Dispose()

        End Try

    End Sub
    ''' <summary>
    ''' Makes this customer's module flags in the main database match the updates database: modules
    ''' listed there are set active and active modules not listed there are set inactive, each
    ''' through spsuCustomersModulesUpdate.
    ''' </summary>
    Private Sub UpdateProducts(ByVal cnSUIUPDATES As SqlConnection)

        Try

            'setup db connection
            cnMain.ConnectionString = SystemSettings.connectionString
            cnMain.Open()

            Dim dsModulesSUIUPDATES As DataSet
            Dim dsModulesMainDB As DataSet

            dsModulesSUIUPDATES = OpenDataset("select ModuleLkUpKey from tsuCustomersModules WHERE CustomerKey = " & SystemSettings.CustomerKey.ToString, cnSUIUPDATES)
            ' The main query also reads Active, since the first pass checks it and the second pass
            ' filters on it.
            dsModulesMainDB = OpenDataset("select ModuleLkUpKey, Active from tsuCustomersModules WHERE CustomerKey = " & SystemSettings.CustomerKey.ToString, cnMain)

            Dim dvModulesSUIUPDATES As New DataView(dsModulesSUIUPDATES.Tables(0))
            Dim dvModulesMainDB As New DataView(dsModulesMainDB.Tables(0))

            'add/update any modules
            'in suiupdates but not marked active in main
            'not there or inactive

            '*** If there is not an entry for the module in tsuCustomersModules then set it as Active ***

            For Each rowSIOUPDATES As DataRowView In dvModulesSUIUPDATES

                ' Narrows the main view to rows whose key equals this module's key, so the check
                ' below sees at most that module's entry.
                dvModulesMainDB.RowFilter = SU.Fields.ModuleLkUpKey.ToString & "=" & rowSIOUPDATES.Item(SU.Fields.ModuleLkUpKey.ToString).ToString

                ' When the filtered view has no row or its Active value is not true, the module is
                ' sent to the procedure with @Active True; a module missing from the main table is
                ' therefore treated the same as an inactive one.
                If EVDERELMisc.BooleanValue(dvModulesMainDB, SU.Fields.Active.ToString) = False Then

                    Dim cmd As New SqlCommand

                    cmd.Connection = cnMain
                    cmd.CommandText = "spsuCustomersModulesUpdate"
                    cmd.CommandType = CommandType.StoredProcedure
                    cmd.Parameters.AddWithValue("@CustomerKey", SystemSettings.CustomerKey.ToString)
                    cmd.Parameters.AddWithValue("@ModuleLkUpKey", rowSIOUPDATES.Item(SU.Fields.ModuleLkUpKey.ToString).ToString)
                    cmd.Parameters.AddWithValue("@Active", True)
                    cmd.ExecuteNonQuery()

                End If

            Next

            '*** If there is an enty in tsuCustomersModules that the customer does not have in tsuCustomers then set it to inactive ***

            dvModulesMainDB.RowFilter = "Active = 1"

            ' This pass reads the data loaded before the first pass, so a module activated above
            ' is not seen as active here; it is in the updates list anyway, so it would not be
            ' switched off.
            For Each rowSIOUPDATES As DataRowView In dvModulesMainDB

                dvModulesSUIUPDATES.RowFilter = SU.Fields.ModuleLkUpKey.ToString & "=" & rowSIOUPDATES.Item(SU.Fields.ModuleLkUpKey.ToString).ToString

                ' A count of zero means the updates database does not list this active module for
                ' the customer, so it is switched off.
                If dvModulesSUIUPDATES.Count = 0 Then

                    Dim cmd As New SqlCommand

                    cmd.Connection = cnMain
                    cmd.CommandText = "spsuCustomersModulesUpdate"
                    cmd.CommandType = CommandType.StoredProcedure
                    cmd.Parameters.AddWithValue("@CustomerKey", SystemSettings.CustomerKey.ToString)
                    cmd.Parameters.AddWithValue("@ModuleLkUpKey", rowSIOUPDATES.Item(SU.Fields.ModuleLkUpKey.ToString).ToString)
                    cmd.Parameters.AddWithValue("@Active", False)
                    cmd.ExecuteNonQuery()

                End If

            Next

        Catch ex As Exception

            ExceptionHandling.LogException(ex, MethodBase.GetCurrentMethod().Name, "")

        Finally

            'dispose of db connection
            If cnMain IsNot Nothing AndAlso cnMain.State <> ConnectionState.Closed Then
                cnMain.Close()
            End If
            cnMain.Dispose()

        End Try

    End Sub

#End Region

#Region " Reindex Database "

    ''' <summary>
    ''' Runs the reindex procedure through the Functions helper; the empty Catch discards any
    ''' failure, so reindexing never affects the update result.
    ''' </summary>
    Private Sub ReindexDB()

        Try

            OutputStep.Text = "Reindexing Database..."
            Application.DoEvents()
            Application.DoEvents()

            Dim fun As New JalnoRen.Business.Functions
            Dim results As UpdateResults
            results = fun.ExecuteCommand("spsuDBReindexProcess", CommandType.StoredProcedure)

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region " SQL Version Updates "

    'This class connects to the evderel_updates database to pull in updates that need to be made.

    'After updating is done for structural and data changes, we update the version variable to current.

    Private Sub InfoMessageHandler(ByVal mySender As Object, ByVal myEvent As SqlInfoMessageEventArgs)
        ' Attached to cnMain in ExecuteScript; each new message overwrites the previous one, so
        ' only the last message of a step is kept.
        SQLMessage = myEvent.Message
    End Sub

    ''' <summary>
    ''' Called after each successful main-database step; clearing SQLMessage means a step that
    ''' prints nothing leaves SQLMessageLastOne holding the earlier message.
    ''' </summary>
    Private Sub PrintOutput()

        If SQLMessage.Length > 0 Then
            SQLMessageLastOne = SQLMessage
            Application.DoEvents()
            Application.DoEvents()
            SQLMessage = ""
        End If
    End Sub

    ''' <summary>
    ''' Applies UpdateScript as a series of steps, returning True only when every step ran and
    ''' UpdateDBVersion recorded the new version; an empty or GO-only script returns False.
    ''' </summary>
    Private Function ExecuteScript() As Boolean

        Dim i As Integer = -1

        'break out into the steps separated by GO
        Dim strSteps() As String = Nothing
        Dim myCommand As SqlCommand
        Dim iVersionResumeStep As Integer
        Dim strSQL As String
        Dim asynch As IAsyncResult
        Dim bEVDEREL_FUNCTIONS As Boolean

        'make sure that something was passed
        If EVDERELStrings.Length(UpdateScript) = 0 Then Return False

        Try

            Cursor.Current = Cursors.WaitCursor

            SQLMessageLastOne = "Just Starting"

            'put the version we are updating to on the screen
            OutputVersion.Text = "Updating to Version " & UpdateVersion & "..."
            Application.DoEvents()
            Application.DoEvents()

            UpdateScript = UpdateScript.Trim

            ' The split delimiter needs a line break after GO, so a GO at the very end would stay
            ' inside the last step as SQL text; it is removed first, matching any case.
            If EVDERELStrings.Substring(UpdateScript, EVDERELStrings.Length(UpdateScript) - 2, 2).ToUpper = "GO" Then
                UpdateScript = UpdateScript.Substring(0, UpdateScript.Length - 2)
                UpdateScript = UpdateScript.Trim
            End If

            ' A script that was only "GO" is empty now and counts as a failure.
            If EVDERELStrings.Length(UpdateScript) = 0 Then Return False

            'handle any return/feeds
            UpdateScript = UpdateScript.Replace(ControlChars.Cr & "GO", ControlChars.CrLf & "GO")
            ' Normalizes the break before GO to CrLf: text already using CrLf becomes Cr Cr Lf GO
            ' after this Replace, and the next line collapses Cr Cr back to Cr; a bare Cr or bare
            ' Lf before GO likewise ends as CrLf GO.
            UpdateScript = UpdateScript.Replace(ControlChars.Lf & "GO", ControlChars.CrLf & "GO")

            'remove double CrLf
            UpdateScript = UpdateScript.Replace(ControlChars.Cr & ControlChars.Cr, ControlChars.Cr)
            ' Only the break before GO is normalized, so the break after GO must already be
            ' Environment.NewLine, and GO must be uppercase and alone on its line for a split to
            ' happen there.
            Dim DELIMITER As String = Environment.NewLine & "GO" & Environment.NewLine

            'using GO on its own line to delineate commands
            strSteps = EVDERELStrings.SplitMultiCharDelimiter(UpdateScript, DELIMITER, False)

            'define sql connection
            cnMain.ConnectionString = SystemSettings.connectionString
            ' The handler is attached before Open so info messages from every step reach
            ' SQLMessage.
            AddHandler cnMain.InfoMessage, AddressOf InfoMessageHandler
            cnMain.Open()

            ' Zero when no attempt is recorded, so the loop starts at the first step; a recorded
            ' attempt for a different version throws and ends this method with False.
            iVersionResumeStep = FindVersionResumeStep()

            ' Steps back one when the step before the recorded one is a PRINT, so that PRINT runs
            ' again and its message is recorded as the last output before the resumed step; e.g. a
            ' stored step 5 with a PRINT at step 4 restarts at 4.
            If iVersionResumeStep - 1 >= 0 Then
                'for the resume step look back to see if there was a print statement last time. if so skip it this time
                strSQL = strSteps(iVersionResumeStep - 1).Trim

                If EVDERELStrings.Substring(strSQL, 0, 5).ToUpper = "PRINT" Then
                    iVersionResumeStep -= 1
                End If

            End If

            'define sql command
            myCommand = New SqlCommand
            myCommand.Connection = cnMain

            ' One bar unit per step; VersionAttemptUpdate sets the value to the 1-based step
            ' number, so the last step fills the bar.
            OutputProgressBar.Maximum = strSteps.GetUpperBound(0) + 1
            OutputProgressBar.Value = 0

            bEVDEREL_FUNCTIONS = False
            ' XACT_ABORT is a session setting, so it stays on for every step run on cnMain: a
            ' run-time error aborts that batch and rolls back any open transaction.
            ' Functions-database steps use their own connections and do not get it.
            myCommand.CommandText = "SET XACT_ABORT ON"
            myCommand.ExecuteNonQuery()

            For i = iVersionResumeStep To strSteps.GetUpperBound(0)

                myCommand.CommandText = strSteps(i).Trim

                ' Steps that are empty after trimming, such as those left by consecutive GO lines,
                ' are skipped without being recorded.
                If myCommand.CommandText.Length > 0 Then

                    'is this the switch to evderel_FUNCTIONS
                    If myCommand.CommandText = "USE [EVDEREL_FUNCTIONS]" Or myCommand.CommandText = "USE EVDEREL_FUNCTIONS" Then
                        ' After this match, every later step in the script goes to evderel_functions,
                        ' including this USE. Those steps are not recorded by
                        ' VersionAttemptUpdate, and a failure among them ends the update through
                        ' the outer Catch. Only these two exact spellings switch.
                        bEVDEREL_FUNCTIONS = True
                    End If

                    'are we updating the development database or something else
                    If bEVDEREL_FUNCTIONS Then

                        ExecuteSQLonEVDEREL_FUNCTIONS(myCommand.CommandText)

                    Else

                        'allow the the current version/step to be located in the database
                        VersionAttemptUpdate(i, strSteps.GetUpperBound(0) + 1, myCommand.CommandText, "")

                        'try to do it
                        Try
                            asynch = Nothing
                            ' 32767 seconds is about nine hours per step.
                            myCommand.CommandTimeout = 32767
                            ' The command runs asynchronously but this thread polls every 100 ms
                            ' until it completes; EndExecuteNonQuery rethrows any SQL error into
                            ' the Catch below.
                            asynch = myCommand.BeginExecuteNonQuery()
                            Do Until asynch.IsCompleted
                                Threading.Thread.Sleep(100)
                            Loop
                            myCommand.EndExecuteNonQuery(asynch)

                        Catch Exception As Exception

                            ' The step shown is i + 1, the same 1-based number as the progress
                            ' label.
                            MessageBox.Show("Failed on Version " & UpdateVersion & ", Step " & CStr(i + 1) & "." & Environment.NewLine & Environment.NewLine & _
                                            "There were errors updating the database. Please contact Customer Support for assistance.", "Database Update Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)

                            'flag the error since we couldn't do it
                            VersionAttemptUpdate(i, strSteps.GetUpperBound(0) + 1, myCommand.CommandText, Exception.ToString)
                            ' The failed step index and error text were stored just above, so a
                            ' later run resumes at this step; the Finally below still closes
                            ' cnMain.
                            Return False
                        End Try


                        PrintOutput()

                    End If

                End If

            Next

            'update to the new version
            UpdateDBVersion()

            myCommand.Dispose()

            Return True

        Catch Exception As Exception

            ' Errors from the resume check, step recording, the functions database or
            ' UpdateDBVersion end up here and are only logged.
            ExceptionHandling.LogException(Exception, MethodBase.GetCurrentMethod().Name, "")
            Return False

        Finally

            ' Runs on every exit, including the early returns, restoring the cursor and closing
            ' cnMain.
            Cursor.Current = Cursors.Default

            If cnMain IsNot Nothing Then
                cnMain.Close()
                cnMain.Dispose()
            End If

        End Try

    End Function

    ''' <summary>
    ''' Uses only the first recorded attempt; with no row the function ends without a Return and
    ''' yields 0, the Integer default.
    ''' </summary>
    Private Function FindVersionResumeStep() As Integer

        Dim ds As DataSet

        ds = OpenDataset("select * from tsuVersionAttempt")

        If ds.Tables(0).Rows.Count > 0 Then

            Dim strVersionID As String
            Dim iVersionStep As Integer

            strVersionID = ds.Tables(0).Rows(0).Item("VersionID").ToString
            iVersionStep = CInt(ds.Tables(0).Rows(0).Item("VersionStep"))

            If strVersionID <> UpdateVersion Then
                Throw New Exception("Last Version Attempt does not match current Version Attempt.")
            End If

            Return iVersionStep

        End If

    End Function

    ''' <summary>
    ''' Called only after every step succeeded; passes UpdateVersion to spsuVersionDBUpdate on the
    ''' still-open cnMain and lets failures reach ExecuteScript.
    ''' </summary>
    Private Sub UpdateDBVersion()
        Try

            Dim cmd As New SqlCommand

            cmd.Connection = cnMain
            cmd.CommandType = CommandType.StoredProcedure

            cmd.CommandText = "spsuVersionDBUpdate"

            cmd.Parameters.AddWithValue("@VersionID", UpdateVersion)
            cmd.ExecuteNonQuery()

        Catch ex As Exception

            Throw ex

        End Try
    End Sub

    ''' <summary>
    ''' Records the version and 0-based step about to run, with its SQL and the last printed
    ''' message; on failure it is called again with the exception text. Example: index 2 of 10 steps
    ''' shows "Processing Step 3 of 10..." and sets the bar to 3.
    ''' </summary>
    Private Sub VersionAttemptUpdate(ByVal iVersionStep As Integer, ByVal iMaxSteps As Integer, ByVal strCommand As String, ByVal strErrorMessage As String)
        Try

            OutputStep.Text = "Processing Step " & CStr(iVersionStep + 1) & " of " & iMaxSteps & "..."
            OutputProgressBar.Value = iVersionStep + 1
            Application.DoEvents()
            Application.DoEvents()

            Dim cmd As New SqlCommand

            cmd.Connection = cnMain
            cmd.CommandType = CommandType.StoredProcedure

            cmd.CommandText = "spsuVersionAttemptUpdate"

            cmd.Parameters.AddWithValue("@VersionID", UpdateVersion)
            cmd.Parameters.AddWithValue("@VersionStep", iVersionStep)
            cmd.Parameters.AddWithValue("@LastSQLOutput", SQLMessageLastOne)
            cmd.Parameters.AddWithValue("@NextSQLAttempt", strCommand)
            cmd.Parameters.AddWithValue("@ErrorMessage", strErrorMessage)
            cmd.ExecuteNonQuery()

        Catch ex As Exception

            Throw ex

        End Try
    End Sub

    ''' <summary>
    ''' The catalog is fixed in the connection string and the rest of it is the Functions helper's
    ''' FileNameGenerator result; because connections are separate, session settings and temporary
    ''' tables do not carry from one such step to the next.
    ''' </summary>
    Private Sub ExecuteSQLonEVDEREL_FUNCTIONS(ByVal strSQL As String)

        Dim cmdEVDEREL_FUNCTIONS As New SqlCommand
        Dim fnEVDEREL_FUNCTIONS As New JalnoRen.Business.Functions
        Dim cnEVDEREL_FUNCTIONS As New System.Data.SqlClient.SqlConnection

        ' Each step opens its own connection to evderel_functions on the same server and closes it
        ' afterwards.
        cnEVDEREL_FUNCTIONS.ConnectionString = "Data Source=" & SystemSettings.ServerName & ";Initial Catalog=evderel_functions;" & fnEVDEREL_FUNCTIONS.FileNameGenerator("FunctionUser")
        cmdEVDEREL_FUNCTIONS.Connection = cnEVDEREL_FUNCTIONS

        cnEVDEREL_FUNCTIONS.Open()

        cmdEVDEREL_FUNCTIONS.CommandText = strSQL
        cmdEVDEREL_FUNCTIONS.ExecuteNonQuery()

        cmdEVDEREL_FUNCTIONS.Dispose()

        cnEVDEREL_FUNCTIONS.Close()
        cnEVDEREL_FUNCTIONS.Dispose()

    End Sub

#End Region

    ''' <summary>
    ''' Fills a DataSet from one query, using the given connection or otherwise the main connection
    ''' string. The parameter named cnMain hides the field, so inside this function cnMain is the
    ''' argument; UpdateCustomers and UpdateProducts pass the field itself, already open, and Fill
    ''' leaves an open connection open.
    ''' </summary>
    Public Function OpenDataset(ByVal strSQL As String, Optional ByVal cnMain As SqlConnection = Nothing) As DataSet

        Dim ds As New DataSet
        Dim da As SqlDataAdapter

        If cnMain IsNot Nothing Then
            da = New SqlDataAdapter(strSQL, cnMain)
        Else
            da = New SqlDataAdapter(strSQL, SystemSettings.connectionString)
        End If

        da.Fill(ds)
        da.Dispose()
        da = Nothing

        Return ds

    End Function

End Class
