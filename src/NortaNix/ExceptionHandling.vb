' Routes error details to one of two logs: a comma-separated text file when the database type is
' Access, otherwise a system-log row written through a stored procedure. LogException is the entry
' point; it picks the log, then either rethrows to the caller for web logins or shows the error
' form in a modal dialog. The write routines catch and discard their own failures, so a logging
' problem does not raise a further exception. ProcessCanceledError is a separate exception type
' that carries a cancellation code.
Imports System.Data.SqlClient
Imports SU
Imports SU.Procedures
Public Class ExceptionHandling

    ''' <summary>
    ''' Writes one line per call, with text fields quoted and the numeric user key and error number
    ''' left bare, in this order: time, user ID, user key, application tag, subroutine, source,
    ''' number, then message plus notes.
    ''' </summary>
    Shared Sub WriteToLogFile(ByVal ExceptionToLog As Exception, ByVal ErrorSubroutine As String, ByVal AdditionalNotes As String)

        Try

            ' An empty setting turns file logging off, so the routine leaves before any file is
            ' opened.
            If SystemSettings.ErrorLogFile = "" Then Exit Sub

            Dim ErrorLogStream As IO.StreamWriter
            ' The exception gives no numeric code here, so the line always records -999.
            Dim ExceptionNumber As Integer = -999

            ErrorLogStream = IO.File.AppendText(SystemSettings.ErrorLogFile)
            ErrorLogStream.WriteLine("""{0}"",""{1}"",{2},""{3}"",""{4}"",""{5}"",{6},""{7}""",
                                     DateTime.Now.ToLongTimeString,
                                     SystemSettings.CurrentUserID,
                                     SystemSettings.CurrentUserKey,
                                     "EVDEREL-HR",
                                     ErrorSubroutine,
                                     ExceptionToLog.Source,
                                     ExceptionNumber,
                                     ExceptionToLog.Message & " " & AdditionalNotes)
            ErrorLogStream.Close()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reduces the exception to a number, message and source, then passes them to UpdateSystemLog.
    ''' </summary>
    Shared Sub WriteToSqlDatabase(ByVal ExceptionToLog As Exception, ByVal SubroutineName As String, ByVal AdditionalNotes As String)

        Try

            ' write to database
            Dim ExceptionMessage As String = ""
            Dim ExceptionNumber As Integer
            Dim ExceptionSource As String = ""

            ' A Nothing exception is logged with number 0 and an empty source and message, so only
            ' a space and the notes are stored.
            If ExceptionToLog Is Nothing Then
                ExceptionNumber = 0
            Else
                ExceptionSource = ExceptionToLog.Source
                ' For a SqlException the driver's message is replaced by fixed text, and the
                ' number keeps its default of 0.
                If TypeOf (ExceptionToLog) Is SqlException Then
                    ExceptionMessage = "SQL Client Exception"
                Else
                    ExceptionMessage = ExceptionToLog.Message
                    ExceptionNumber = -999
                End If
            End If

            ExceptionMessage = ExceptionMessage & " " & AdditionalNotes
            UpdateSystemLog(SubroutineName, ExceptionNumber, ExceptionMessage, ExceptionSource)

        Catch ex As Exception

        End Try

    End Sub

    Shared Sub UpdateSystemLog(ByVal Subroutine As String,
                               ByVal ErrorNumber As Integer,
                               ByVal Description As String,
                               Optional ByVal Source As String = "")

        ' log an error to the system exceptions table

        If SystemSettings.connectionString.ToUpper.Contains("SU_1_INSTALL") Then Exit Sub

        Dim SqlConn As New SqlConnection(SystemSettings.connectionString)

        Try

            ' The text is cut to fit the stored-procedure parameters: a 250-character description
            ' keeps its first 200 characters, and a source keeps its first 50.
            If Description.Length > 200 Then Description = Description.Substring(0, 200)
            If Source Is Nothing Then Source = ""
            If Source.Length > 50 Then Source = Source.Substring(0, 50)

            ' insert system log record
            Dim cmdStoredProc As New SqlCommand(Insert.spsuSystemLogInsert.ToString, SqlConn)

            With cmdStoredProc
                .CommandType = CommandType.StoredProcedure
                Dim UserKey As Integer = SystemSettings.CurrentUserKey
                ' A key of 0 is treated as no logged-in user and is replaced by the configured
                ' unknown-user key.
                If UserKey = 0 Then UserKey = SystemSettings.UnknownUser
                .Parameters.AddRange(New SqlParameter() {
                    New SqlParameter("@UserKey", UserKey),
                    New SqlParameter("@EntryDescription", Description),
                    New SqlParameter("@ApplicationName", "SAS-SQL"),
                    New SqlParameter("@SubroutineName", Subroutine),
                    New SqlParameter("@ErrorNumber", ErrorNumber),
                    New SqlParameter("@ErrorSource", Source)
                    })
                SqlConn.Open()

                .ExecuteNonQuery()
                .Dispose()
            End With

        Catch LogException As Exception


        Finally

            ' Runs on both success and failure, so the connection is closed and disposed even when
            ' the insert throws.
            If SqlConn IsNot Nothing Then
                If SqlConn.State <> ConnectionState.Closed Then SqlConn.Close()
                SqlConn.Dispose()
            End If

        End Try

    End Sub

    Shared Sub LogException(ByVal ExceptionToLog As Exception,
                            ByVal ErrorSubroutine As String,
                            ByVal AdditionalNotes As String)

        ' log error information in local file or system log, 
        ' and display error form if not web service

        ' skip if exiting current module
        If SystemSettings.ExitingApplication = True Then Exit Sub

        ' Access installs log to the text file; every other database type goes to the SQL system
        ' log.
        If SystemSettings.DatabaseType = DatabaseType.Access Then
            WriteToLogFile(ExceptionToLog, ErrorSubroutine, AdditionalNotes)
        Else
            WriteToSqlDatabase(ExceptionToLog, ErrorSubroutine, AdditionalNotes)
        End If

        ' For web logins the exception is always thrown after logging, so the error form below is
        ' never reached. Messages about the connection string or starting with "Login failed" are
        ' swapped for generic text.
        If SystemSettings.WebLogin Then
            ' throw it to browser client
            If ExceptionToLog.Message.ToLower.Contains("connectionstring") Then
                Throw New Exception("Error connecting to the database.")
            ElseIf ExceptionToLog.Message.StartsWith("Login failed", StringComparison.CurrentCultureIgnoreCase) Then
                Throw New Exception("Login failed.")
            Else
                Throw ExceptionToLog
            End If
        End If

        ' On the desktop path the error is shown in a modal form, and any failure while showing it
        ' is ignored.
        Try

            ' display exception form
            Dim ErrorDisplay As New frmError
            ErrorDisplay.Exception = ExceptionToLog
            ErrorDisplay.ShowDialog()
            ErrorDisplay.Dispose()

        Catch ex As Exception

        End Try

    End Sub

End Class


''' <summary>
''' Carries a ProcessCanceledExceptions code alongside the message, so callers can tell a
''' cancellation apart from other errors.
''' </summary>
Public Class ProcessCanceledError
    Inherits Exception

    Public Enum ProcessCanceledExceptions
        UserCanceled
    End Enum

    Private mintExceptionNumber As ProcessCanceledExceptions

    Public Sub New(ByVal ExceptionMessage As String, ByVal ExceptionNumber As ProcessCanceledExceptions)
        MyBase.New(ExceptionMessage)
        mintExceptionNumber = ExceptionNumber
    End Sub

    Public ReadOnly Property ExceptionNumber() As ProcessCanceledExceptions
        Get
            Return mintExceptionNumber
        End Get
    End Property


End Class
