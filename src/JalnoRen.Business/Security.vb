' Authenticates Web Link users and resets forgotten passwords, using the connection and session
' state the containing WebLink class sets up. ValidateLogin runs its checks in a fixed order:
' source-IP lockout, a license row for the Web Link module, credentials in the database, and then
' whether the user's activity row shows a session from another place. Each credential failure goes
' through InvalidCredentials, which records it against the source IP. A successful login stores
' the key and name on this instance and in SystemSettings, where the WebLink session methods read
' them. A password reset checks the user ID and email pair, emails a generated password and only
' then stores it.
Option Compare Text
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports System.IO
Imports NortaNix
Imports NortaNix.SU
Imports NortaNix.SU.LookUpValues
Imports EVDEREL

Partial Public Class WebLink
    Partial Public Class Security
        Inherits WebLink
        Public Sub New(ByVal UserKey As Integer, ByVal SourceIP As String, ByVal DatabasePath As String, ByVal AppUserPassword As String)
            MyBase.New(UserKey, SourceIP, DatabasePath, AppUserPassword)
        End Sub

        ''' <summary>
        ''' Returns Success, InvalidCredentials or LoggedInElsewhere. Lockout and license failures
        ''' are thrown as InvalidCredentialError and, like any other exception, go to CatchError,
        ''' which rethrows them to the caller as typed errors.
        ''' </summary>
        Public Function ValidateLogin(ByVal UserID As String, ByVal Password As String, Optional ByVal Version As String = "") As LoginResults
            Try
                Dim objLoginResults As LoginResults = LoginResults.InvalidCredentials
                ' The lockout check runs before any user lookup, so a locked IP gets no credential
                ' feedback and adds nothing to the failure counter.
                If IPLocked(_SourceIP) Then Throw New InvalidCredentialError(InvalidCredentialError.InvalidCredentialErrors.IpLockedOut, "IP locked out", _SourceIP, 0)
                Dim ds As DataSet = GetDataSet(Procedures.Select.WebLinkLicense.ToString, New SqlParameter("@ModuleLkUpKey", LookUpValues.Modules.WebLink))
                If ds Is Nothing OrElse ds.Tables Is Nothing OrElse ds.Tables.Count = 0 OrElse ds.Tables(0).Rows.Count = 0 Then
                    Throw New InvalidCredentialError(InvalidCredentialError.InvalidCredentialErrors.LicenseViolation, "License Violation", _SourceIP, 0)
                End If
                ' The procedure receives the ID and the password and compares them itself, then
                ' reports the result in the PasswordMatch column read below.
                Dim dsOut As DataSet = GetDataSet(Procedures.Select.UserValidate.ToString, _
                    New SqlParameter("@ID", UserID), New SqlParameter("@UserPassword", Password))
                Dim CustomerKey As Integer = EVDERELNumbers.IntegerValue(dsOut, Fields.UserKey.ToString)
                Dim strUserName As String = EVDERELStrings.StringValue(dsOut, Fields.UserName.ToString())
                ' A missing result, a negative key or an inactive flag all count as bad
                ' credentials, so the caller cannot tell an unknown user from a wrong password.
                If dsOut Is Nothing OrElse CustomerKey < 0 OrElse Not EVDERELMisc.BooleanValue(dsOut, Fields.UserActive.ToString) Then
                    objLoginResults = InvalidCredentials(UserID)
                ElseIf Not EVDERELMisc.BooleanValue(dsOut, "PasswordMatch") Then
                    objLoginResults = InvalidCredentials(UserID)
                ElseIf Not dsOut.Tables(0).Rows(0)(Fields.UserExpirationDate.ToString) Is DBNull.Value And Not EVDERELMisc.BooleanValue(dsOut, Fields.UserActive.ToString()) Then
                    objLoginResults = InvalidCredentials(UserID)
                Else
                    ' A stored IP that is not empty, without the login-repeat flag, is read as an
                    ' open session elsewhere; that attempt is logged but not counted as a
                    ' credential failure.
                    Dim dsUA As DataSet = GetDataSet(Procedures.[Select].UserKeySearch.ToString, "@UserKey", CustomerKey)
                    If EVDERELStrings.StringValue(dsUA, Fields.UserActivityIPAddress.ToString) > "" AndAlso Not EVDERELMisc.BooleanValue(dsUA, Fields.UserActivityLoginRepeat.ToString) Then
                        objLoginResults = LoginResults.LoggedInElsewhere  'Logged in elsewhere
                        UpdateSystemLog(CustomerKey, "ValidateLogin", objLoginResults, "Attempted Concurrent Login: " & UserID)
                    Else
                        objLoginResults = LoginResults.Success
                    End If
                End If
                ' Setting UserKey through the property also updates SystemSettings.CurrentUserKey.
                ' UserActivityUpdate runs last because it saves under that key and, with _SourceIP
                ' set, passes this IP; a later login from elsewhere then finds that IP.
                If objLoginResults = LoginResults.Success Then
                    UserKey = CustomerKey
                    UserName = strUserName
                    If EVDERELStrings.Length(Version) > 0 Then UpdateWebLinkVersion(Version)
                    NortaNix.SystemSettings.CurrentUserID = UserID
                    UserActivityUpdate()
                End If
                Return objLoginResults
            Catch ex As Exception
                CatchError(ex)
                Return LoginResults.ResourceUnavailable
            End Try
        End Function
        ''' <summary>
        ''' Records one failed attempt for the source IP under the unknown-user key, since no user
        ''' is established yet. It returns InvalidCredentials so each failure branch can assign the
        ''' result in one step.
        ''' </summary>
        Private Function InvalidCredentials(ByVal UserID As String) As LoginResults
            ExecuteStoredProcedure(Procedures.Count.InvalidCredentialCounter.ToString, _
                    New SqlParameter("@IPAddress", _SourceIP), _
                    New SqlParameter("@ErrorNumber", LoginResults.InvalidCredentials), _
                    New SqlParameter("@SystemLogin", SystemSettings.SystemLogin), _
                    New SqlParameter("@UserID", UserID), _
                    New SqlParameter("@UserKey", SystemSettings.UnknownUser))
            Return LoginResults.InvalidCredentials
        End Function

        ''' <summary>
        ''' Deletes every PDF in the folder, not only the current user's as LogOut does. A Nothing
        ''' or empty path does nothing, because Nothing compares equal to an empty string. Any IO
        ''' error ends the loop silently and can leave some files behind.
        ''' </summary>
        Public Sub DeleteReports(ByVal ReportPath As String)
            Try
                If ReportPath > "" Then
                    If Not ReportPath.EndsWith("\") Then ReportPath = ReportPath & "\"
                    Dim files As String() = Directory.GetFiles(ReportPath, "*.pdf")
                    For Each strFile As String In files
                        File.Delete(strFile)
                    Next
                End If
            Catch ex As Exception
            End Try
        End Sub


        ''' <summary>
        ''' Returns True only when the pair matches, the email is sent and the password is changed.
        ''' After an exception it logs and returns False, the default value of a Boolean function
        ''' that assigns no result.
        ''' </summary>
        Public Function ValidateUserIDEmailAddress(ByVal strUserID As String, ByVal strEmailAddress As String) As Boolean
            Try
                'if successful then reset password and send message with new password! 
                Dim _prmts() As SqlParameter = New SqlParameter() _
                            {New SqlParameter("@UserID", strUserID), _
                            New SqlParameter("@EmailAddress", strEmailAddress)}

                Dim ds As DataSet = GetDataSet(Procedures.Validate.UserIDEmail.ToString, _prmts)

                'if datatable is nothing or empty then return false
                If ds Is Nothing OrElse ds.Tables.Count = 0 OrElse ds.Tables(0) Is Nothing OrElse ds.Tables(0).Rows.Count = 0 Then
                    Return False
                Else 'if valid then build and send email 
                    ' Reloads the user by ID alone to get the key. Assigning the _UserKey field
                    ' directly skips the UserKey property, so SystemSettings.CurrentUserKey is
                    ' left unchanged.
                    ds = GetDataSet(Procedures.Select.UserValidate.ToString, "@ID", strUserID)

                    'Generate a random password
                    Dim stPassword As String = EVDERELStrings.GenerateRandomString(10)
                    _UserKey = EVDERELNumbers.IntegerValue(ds, Fields.UserKey.ToString)

                    'Send user an email with the new password, then update the DB with the new password
                    If EmailNewPassword(strUserID, strEmailAddress, stPassword) AndAlso _
                                ChangePassword("", stPassword, strUserID, True) Then Return True
                    ' Reached when either step fails. AndAlso skips ChangePassword when the email
                    ' fails, so the old password stays valid; if ChangePassword fails after
                    ' sending, the emailed password was never stored.
                    Return False
                End If
            Catch ex As Exception
                LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
            End Try
        End Function

        ''' <summary>
        ''' The mail server, port, reply-to text, SSL switch and fonts come from the SU system
        ''' settings view. The sender address, sender name and SMTP login come from Web Link system
        ''' data. Returns True only when SendEmail reports success; a thrown exception is logged and
        ''' yields False.
        ''' </summary>
        Private Function EmailNewPassword(ByVal strUserID As String, ByVal strEmailAddress As String, ByVal strNewPassword As String) As Boolean
            Try
                Dim _emailFailed As Boolean = False
                Dim _prmts() As SqlParameter =
                                        New SqlParameter() {New SqlParameter("@SystemLogin", SystemSettings.SystemLogin),
                                        New SqlParameter("@Module", Modules.SU.ToString)
                                                           }
                Dim Settings As DataView = GetDataView(Procedures.[Search].SystemSettings.ToString, _prmts)
                Dim strFromAddress As String = SystemDataRead(SystemFields.WL.WebLinkEmailAddress.ToString, Modules.WebLink)
                Dim strFromName As String = SystemDataRead(SystemFields.WL.WebLinkEmailName.ToString, Modules.WebLink)
                Dim strUserName As String = SystemDataRead(SystemFields.WL.SMTPUsername.ToString, Modules.WebLink)
                Dim strPassword As String = SystemDataRead(SystemFields.WL.SMTPPassword.ToString, Modules.WebLink)
                'Create Font Objects for the Greeting and Footer
                Dim MyFontGreeting As New FontSettings("Arial", 12.0F)
                Dim MyFontFooter As New FontSettings("Arial", 10.0F)
                'Set the Font for the Greeting and Footer based on setup options
                EmailFontsSet(Settings, MyFontGreeting, MyFontFooter)
                Dim strMessageHeader As String = EmailMessageHeader(MyFontGreeting)
                Dim strMessageFooter As String = EmailMessageFooter(MyFontGreeting, MyFontFooter)
                Dim strDiscFooter As String = EmailDisclaimerFooter(MyFontFooter)
                Dim strMailServer As String = SystemDataValue(Settings, SystemFields.SU.ServerName.ToString)

                Dim bEnableSSl As Boolean
                Dim iPort As Integer
                Dim strReplyTo As String, strMessageBody As String

                ' With no mail server configured, nothing is sent and the function returns
                ' False.
                If strMailServer <> "" Then
                    Dim smtpServer As New SmtpClient(strMailServer)
                    iPort = EVDERELNumbers.IntegerValue(SystemDataValue(Settings, SystemFields.SU.ServerPort.ToString))
                    strReplyTo = SystemDataValue(Settings, SystemFields.SU.ReplyTo.ToString)
                    bEnableSSl = EVDERELMisc.ToBoolean(SystemDataValue(Settings, SystemFields.SU.EnableSsl.ToString))
                    smtpServer.EnableSsl = bEnableSSl

                    ' Credentials are attached only when both the user name and the password are
                    ' set; otherwise SmtpClient keeps its default credentials.
                    If strUserName <> "" And strPassword <> "" Then
                        smtpServer.Credentials = New System.Net.NetworkCredential(strUserName, strPassword)
                    End If

                    ' A zero or negative port leaves the SmtpClient default port in place.
                    If iPort > 0 Then smtpServer.Port = iPort
                    ' The ID and the password are HTML-encoded because the body is HTML; a
                    ' password such as a<b would otherwise be read as markup.
                    strMessageBody = "Password reset for " & "User " & System.Net.WebUtility.HtmlEncode(strUserID) & ": " & System.Net.WebUtility.HtmlEncode(strNewPassword) & "</br></br>After logging in, it's recommended that you change your password under the ""Settings"" menu."
                    If SendEmail(smtpServer, strEmailAddress, "User " & strUserID, strFromAddress, strFromName, "", "Web Link Password Reset", strMessageHeader & strMessageBody & strMessageFooter & strReplyTo.Replace(Environment.NewLine, "<BR>") & strDiscFooter) = False Then
                        _emailFailed = True
                    End If
                Else
                    _emailFailed = True
                End If

                Return (_emailFailed = False)


            Catch ex As Exception
                LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
            End Try
        End Function

        ''' <summary>
        ''' The key and name come from the last successful ValidateLogin; ValidateUserIDEmailAddress
        ''' also overwrites the key.
        ''' </summary>
        Public ReadOnly Property GetUserKey() As Integer
            Get
                'Get UserKey
                Return _UserKey
            End Get
        End Property
        Public ReadOnly Property GetUserName() As String
            Get
                Return _UserName
            End Get
        End Property
    End Class
End Class
