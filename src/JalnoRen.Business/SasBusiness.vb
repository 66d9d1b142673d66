' Decides whether the current user may open the JobBoard module, and builds and sends HTML emails
' for SMTP tests and backup results. Both senders load the system settings rows for the Backup
' module and let EmailFontsSet override default fonts. They then wrap the body as header + text +
' footer + disclaimer + disclaimer footer. EmailMessageHeader and EmailMessageFooter open the s,
' u, i, b tags and a span, and the two footers close them in reverse order. SendEmail builds and
' sends one MailMessage, logs every failure and reports success as a Boolean. Option Compare Text
' makes the string comparisons here ignore case, including the Select Case keys and the "Denied"
' checks.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Text
Imports System.Drawing
Imports NortaNix
Imports JalnoRen.Data
Imports EVDEREL
Imports System.Net.Mail
Imports System.Windows.Forms

<CLSCompliant(False)> _
Partial Public Class SasBusiness
Implements Interfaces.IBusiness, IDisposable

Private disposedValue As Boolean

''' <summary>
''' A supervisor always gets JobBoard, and so does anyone whose checks below all pass. A denial or
''' a logged exception returns Nothing, which converts to the enum's zero value.
''' </summary>
Public Function EmployeeRights() As SU.LookUpValues.Modules

    Try
        If SystemSettings.Supervisor Then Return SU.LookUpValues.Modules.JobBoard
        ' The user is refused only when both the JobBoard and PostCode form permissions are
        ' Denied; if either is not Denied, the checks continue.
        If SystemSettings.ModulePermission(SU.LookUpValues.Modules.JobBoard.ToString, SU.FormTypes.Form.ToString) = SU.LookUpValues.PermissionTypes.Denied AndAlso _
            SystemSettings.ModulePermission(SU.LookUpValues.Modules.PostCode.ToString, SU.FormTypes.Form.ToString) = SU.LookUpValues.PermissionTypes.Denied Then Return CType(Nothing, SU.LookUpValues.Modules)

        ' If the production form's security is Denied, the active-brokers form is tried next.
        ' dsForm then holds whichever form passed, so the wages check below reads that form's
        ' module rows.
        Dim dsForm As DataSet = FormInformation(SU.Forms.frmProduction.ToString, False)
        If EVDERELStrings.StringValue(dsForm, SU.Tables.tprForms.ToString, SU.Fields.fpmvSecurity.ToString) = SU.LookUpValues.PermissionTypes.Denied.ToString Then
            dsForm = FormInformation(SU.Forms.tptActiveBrokers.ToString, False)
            If EVDERELStrings.StringValue(dsForm, SU.Tables.tprForms.ToString, SU.Fields.fpmvSecurity.ToString) = SU.LookUpValues.PermissionTypes.Denied.ToString Then Return CType(Nothing, SU.LookUpValues.Modules)
        End If

        Dim dvModules As New DataView(dsForm.Tables(SU.Tables.tsmoModules.ToString))
        ' Narrows the form's module rows to the one named tpWages, whose permission alone decides
        ' the final answer.
        dvModules.RowFilter = SU.Fields.fsmoName.ToString & "='tpWages'"
        If EVDERELStrings.StringValue(dvModules, SU.Fields.fpmvPermission.ToString) = SU.LookUpValues.PermissionTypes.Denied.ToString Then Return CType(Nothing, SU.LookUpValues.Modules)
        Return SU.LookUpValues.Modules.JobBoard

    Catch ex As Exception
        LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try

    ' Reached only after an exception has been logged, so callers get the enum's zero value, the
    ' same as a denial.
    Return Nothing
End Function

#Region "Email Special Functions"

''' <summary>
''' Updates the two settings in place. Callers seed them with defaults first, so any setting missing
''' from dvSystem keeps its default, and rows whose key matches no case are ignored.
''' </summary>
Public Sub EmailFontsSet(ByVal dvSystem As DataView, ByRef MessageFont As FontSettings, ByRef DisclaimerFont As FontSettings) Implements IBusiness.EmailFontsSet

    Try
        Dim rowDefaultBody As DataRowView
        For Each rowDefaultBody In dvSystem
            ' Each row is matched on its tsysSystem key text, case-insensitively because of Option
            ' Compare Text.
            Select Case rowDefaultBody.Item(SU.Fields.tsysSystem.ToString).ToString
                Case SU.SystemFields.SU.sysDisclaimerFontName.ToString
                    ' An empty font name keeps the existing name rather than blanking it.
                    If EVDERELStrings.StringValue(rowDefaultBody.Row, SU.Fields.tsysValue.ToString) <> "" Then DisclaimerFont.FontName = EVDERELStrings.StringValue(rowDefaultBody.Row, SU.Fields.tsysValue.ToString)

                Case SU.SystemFields.SU.sysDisclaimerFontSize.ToString
                    ' A size that reads as 0 keeps the existing size; any other value replaces it.
                    If EVDERELNumbers.SingleValue(rowDefaultBody.Row, SU.Fields.tsysValue.ToString) <> 0 Then DisclaimerFont.FontSize = EVDERELNumbers.SingleValue(rowDefaultBody.Row, SU.Fields.tsysValue.ToString)

                Case SU.SystemFields.SU.sysDisclaimerFontBold.ToString
                    ' Boolean flags always overwrite, so a present row can switch a style off as
                    ' well as on.
                    DisclaimerFont.FontBold = EVDERELMisc.BooleanValue(rowDefaultBody.Row, SU.Fields.tsysValue.ToString)

                Case SU.SystemFields.SU.sysDisclaimerFontItalic.ToString
                    DisclaimerFont.FontItalics = EVDERELMisc.BooleanValue(rowDefaultBody.Row, SU.Fields.tsysValue.ToString)

                Case SU.SystemFields.SU.sysDisclaimerFontUnderline.ToString
                    DisclaimerFont.FontUnderline = EVDERELMisc.BooleanValue(rowDefaultBody.Row, SU.Fields.tsysValue.ToString)

                Case SU.SystemFields.SU.sysDisclaimerFontStrikeout.ToString
                    DisclaimerFont.FontStrikeout = EVDERELMisc.BooleanValue(rowDefaultBody.Row, SU.Fields.tsysValue.ToString)

                Case SU.SystemFields.SU.sysDisclaimerFontColor.ToString
                    ' The colour is stored as an ARGB integer, which the header and footer
                    ' builders pass to Color.FromArgb.
                    DisclaimerFont.ForeColor = EVDERELNumbers.IntegerValue(rowDefaultBody.Row, SU.Fields.tsysValue.ToString)

                Case SU.SystemFields.SU.sysMessageFontName.ToString
                    If EVDERELStrings.StringValue(rowDefaultBody.Row, SU.Fields.tsysValue.ToString) <> "" Then MessageFont.FontName = EVDERELStrings.StringValue(rowDefaultBody.Row, SU.Fields.tsysValue.ToString)

                Case SU.SystemFields.SU.sysMessageFontSize.ToString
                    If EVDERELNumbers.SingleValue(rowDefaultBody.Row, SU.Fields.tsysValue.ToString) <> 0 Then MessageFont.FontSize = EVDERELNumbers.SingleValue(rowDefaultBody.Row, SU.Fields.tsysValue.ToString)

                Case SU.SystemFields.SU.sysMessageFontBold.ToString
                    MessageFont.FontBold = EVDERELMisc.BooleanValue(rowDefaultBody.Row, SU.Fields.tsysValue.ToString)

                Case SU.SystemFields.SU.sysMessageFontItalic.ToString
                    MessageFont.FontItalics = EVDERELMisc.BooleanValue(rowDefaultBody.Row, SU.Fields.tsysValue.ToString)

                Case SU.SystemFields.SU.sysMessageFontUnderline.ToString
                    MessageFont.FontUnderline = EVDERELMisc.BooleanValue(rowDefaultBody.Row, SU.Fields.tsysValue.ToString)

                Case SU.SystemFields.SU.sysMessageFontStrikeout.ToString
                    MessageFont.FontStrikeout = EVDERELMisc.BooleanValue(rowDefaultBody.Row, SU.Fields.tsysValue.ToString)

                Case SU.SystemFields.SU.sysMessageFontColor.ToString
                    MessageFont.ForeColor = EVDERELNumbers.IntegerValue(rowDefaultBody.Row, SU.Fields.tsysValue.ToString)

            End Select
        Next rowDefaultBody
    Catch ex As Exception
        ' An exception stops the loop, but settings applied from earlier rows stay in place.
        LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
End Sub

''' <summary>
''' Opens the document and the message styling, and leaves the span and style tags open so the
''' message text can follow. EmailMessageFooter must be appended after the text to close them.
''' </summary>
Public Function EmailMessageHeader(ByVal MessageFont As FontSettings) As String Implements IBusiness.EmailMessageHeader

    Dim sbString As New StringBuilder("<html><head></head><body>")
    Try
        If MessageFont.FontStrikeout Then sbString.Append("<s>")
        If MessageFont.FontUnderline Then sbString.Append("<u>")
        If MessageFont.FontItalics Then sbString.Append("<i>")
        If MessageFont.FontBold Then sbString.Append("<b>")
        ' For example, a size of 12 gives "font-size:12pt;".
        sbString.Append("<span style='font-size:" & MessageFont.FontSize.ToString & "pt;")
        sbString.Append("font-family:""" & MessageFont.FontName & """,""arial"",""verdana"",""sans-serif"";")
        ' A colour built with FromArgb has no name, so ToHtml gives a hex form: 255 (blue only)
        ' becomes "#0000FF", and the alpha byte is dropped.
        sbString.Append("color:" & ColorTranslator.ToHtml(Color.FromArgb(MessageFont.ForeColor)) & "'>")
    Catch ex As Exception

    End Try
    ' The empty Catch means a failure returns whatever markup was built up to that point.
    Return sbString.ToString
End Function

''' <summary>
''' Closes the message span and tags in the reverse of the header's order (b, i, u, s) so they nest
''' correctly. After two line breaks it opens the disclaimer styling the same way, leaving that span
''' open for the disclaimer text.
''' </summary>
Public Function EmailMessageFooter(ByVal MessageFont As FontSettings, ByVal DisclaimerFont As FontSettings) As String Implements IBusiness.EmailMessageFooter

    Dim sbString As New StringBuilder("</span>")
    Try
        If MessageFont.FontBold Then sbString.Append("</b>")
        If MessageFont.FontItalics Then sbString.Append("</i>")
        If MessageFont.FontUnderline Then sbString.Append("</u>")
        If MessageFont.FontStrikeout Then sbString.Append("</s>")

        sbString.Append("<br/><br/>")

        If DisclaimerFont.FontStrikeout Then sbString.Append("<s>")
        If DisclaimerFont.FontUnderline Then sbString.Append("<u>")
        If DisclaimerFont.FontItalics Then sbString.Append("<i>")
        If DisclaimerFont.FontBold Then sbString.Append("<b>")
        sbString.Append("<span style='font-size:" & DisclaimerFont.FontSize.ToString & "pt;")
        sbString.Append("font-family:""" & DisclaimerFont.FontName & """,""arial"",""verdana"",""sans-serif"";")
        sbString.Append("color:" & ColorTranslator.ToHtml(Color.FromArgb(DisclaimerFont.ForeColor)) & "'>")

    Catch ex As Exception

    End Try
    Return sbString.ToString
End Function

''' <summary>
''' Closes the disclaimer span and tags in reverse order, then ends the body and html, completing
''' the document that EmailMessageHeader began.
''' </summary>
Public Function EmailDisclaimerFooter(ByVal DisclaimerFont As FontSettings) As String Implements IBusiness.EmailDisclaimerFooter

    Dim sbString As New StringBuilder("</span>")
    Try
        If DisclaimerFont.FontBold Then sbString.Append("</b>")
        If DisclaimerFont.FontItalics Then sbString.Append("</i>")
        If DisclaimerFont.FontUnderline Then sbString.Append("</u>")
        If DisclaimerFont.FontStrikeout Then sbString.Append("</s>")
        sbString.Append("</body></html>")

    Catch ex As Exception

    End Try
    Return sbString.ToString
End Function

''' <summary>
''' Sends a message from FromEmail to the same address, using the stored server, port and SSL
''' settings with the credentials passed in. This lets settings be tried before they are relied on.
''' </summary>
Public Function SendTestEmail(ByVal FromEmail As String, ByVal FromDisplayName As String, ByVal UserName As String, ByVal Password As String, ByVal TestMessage As String) As Boolean

    Try

        Dim params(1) As SqlParameter
        params(0) = New SqlParameter("@SystemLogin", SystemSettings.SystemLogin)
        params(1) = New SqlParameter("@Module", SU.LookUpValues.Modules.Backup.ToString)
        Dim dvSystem As DataView = GetDataView(SU.Procedures.Search.tsysSystem.ToString, params)

        ' Defaults of Arial 12 pt for the message and 10 pt for the disclaimer, which stored
        ' settings may override.
        Dim messageFont As New FontSettings("Arial", 12.0!)
        Dim disclaimerFont As New FontSettings("Arial", 10.0!)
        EmailFontsSet(dvSystem, messageFont, disclaimerFont)

        Dim headerString As String = EmailMessageHeader(messageFont)
        Dim footerString As String = EmailMessageFooter(messageFont, disclaimerFont)
        Dim disclaimerFooterString As String = EmailDisclaimerFooter(disclaimerFont)
        Dim smtpServer As String = SystemDataValue(dvSystem, SU.SystemFields.SU.sysSMTPServer.ToString)

        Using client As New SmtpClient(smtpServer)
        ' A port of 0 or less leaves the SmtpClient's own default port unchanged.
        Dim portNumber As Integer = EVDERELNumbers.IntegerValue(SystemDataValue(dvSystem, SU.SystemFields.SU.sysPort.ToString))

        Dim disclaimer As String = SystemDataValue(dvSystem, SU.SystemFields.SU.sysDisclaimer.ToString)
        client.EnableSsl = EVDERELMisc.ToBoolean(SystemDataValue(dvSystem, SU.SystemFields.SU.sysSSLEncryption.ToString))
        ' Credentials are set only when both user name and password are non-empty.
        If UserName <> "" And Password <> "" Then client.Credentials = New Net.NetworkCredential(UserName, Password)
        If portNumber > 0 Then client.Port = portNumber

        ' Disclaimer line breaks become <BR> so they survive in the HTML body.
        Return SendEmail(client, FromEmail, FromDisplayName, FromEmail, FromDisplayName, "", "Test Email", headerString & TestMessage & footerString & disclaimer.Replace(Environment.NewLine, "<BR>") & disclaimerFooterString)
        End Using

    Catch ex As Exception
        ' After logging, execution falls off the end, so the function returns False.
        LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try

End Function

''' <summary>
''' Returns True only after Send succeeds. Every failure path writes a message naming the recipient
''' to the database log and falls through to the Boolean default of False.
''' </summary>
Protected Function SendEmail(ByVal SmtpClient As SmtpClient, ByVal ToEmailAddress As String, ByVal ToDisplayName As String, _
                            ByVal FromEmail As String, ByVal FromDisplayName As String, ByVal AttachmentPath As String, _
                            ByVal Subject As String, ByVal HTMLBodyAndDisclaimer As String) As Boolean

    Dim message As New MailMessage

    Try

        Try
            ' A bad From address is reported separately and returns early, and the Finally block
            ' still disposes the message.
            message.From = New MailAddress(FromEmail, FromDisplayName)
        Catch exFrom As Exception
            ExceptionHandling.WriteToSqlDatabase(Nothing, Reflection.MethodBase.GetCurrentMethod.Name, "From email address is invalid. Email failed for " & ToDisplayName & " (" & ToEmailAddress & ".)")
            Return False
        End Try

        Dim arrToAddresses As String() = ToEmailAddress.Split(New String() {";"}, StringSplitOptions.RemoveEmptyEntries)
        Dim toAddress As String
        For Each toAddress In arrToAddresses
            message.[To].Add(New MailAddress(toAddress.Trim, ToDisplayName))
        Next toAddress

        ' At most one attachment is added, read from the file at AttachmentPath.
        If AttachmentPath <> "" Then
            Dim Data As Attachment = New Attachment(AttachmentPath)
            message.Attachments.Add(Data)
        End If
        message.Subject = Subject
        message.Body = HTMLBodyAndDisclaimer
        message.IsBodyHtml = True

        SmtpClient.Send(message)
        Return True
    Catch oArgument As ArgumentException
        ExceptionHandling.WriteToSqlDatabase(Nothing, Reflection.MethodBase.GetCurrentMethod.Name, "Invalid email address for " & ToDisplayName & " (" & ToEmailAddress & ".)")

    Catch oFormat As FormatException
        ExceptionHandling.WriteToSqlDatabase(Nothing, Reflection.MethodBase.GetCurrentMethod.Name, "Invalid email address for " & ToDisplayName & " (" & ToEmailAddress & ".)")

    Catch ex1 As SmtpFailedRecipientException
        ' This catch must stay before SmtpException because it is the more specific type;
        ' otherwise the general handler would take it. A relay refusal is reported as a
        ' credentials problem and any other recipient failure as a missing mailbox.
        If ex1.Message.ToLower.Contains("unable to relay") Then
            ExceptionHandling.WriteToSqlDatabase(Nothing, Reflection.MethodBase.GetCurrentMethod.Name, "Invalid Credentials. Email failed for " & ToDisplayName & " (" & ToEmailAddress & ".)")
        Else
            ExceptionHandling.WriteToSqlDatabase(Nothing, Reflection.MethodBase.GetCurrentMethod.Name, "The mail server says that there is no mailbox for " & ToDisplayName & " (" & ToEmailAddress & ".)")
        End If

    Catch ex2 As SmtpException
        ' The innermost exception is logged because it usually carries the real network or server
        ' cause.
        Dim ex As Exception = ex2.GetBaseException
        ExceptionHandling.WriteToSqlDatabase(ex, Reflection.MethodBase.GetCurrentMethod.Name, "Email failed for " & ToDisplayName & " (" & ToEmailAddress & ".)")

    Catch exAny As Exception
        ExceptionHandling.WriteToSqlDatabase(exAny, Reflection.MethodBase.GetCurrentMethod.Name, "Email failed for " & ToDisplayName & " (" & ToEmailAddress & ".)")

    Finally
        Try
            ' Closes the attachment's file stream so the file is not left locked. Only index 0 is
            ' checked because at most one attachment is added. Errors during cleanup are ignored.
            If message.Attachments.Count > 0 Then message.Attachments(0).ContentStream.Close()
            message.Dispose()
        Catch ex4 As Exception

        End Try

    End Try

End Function

''' <summary>
''' Does nothing unless the stored success-email flag is true or the SMTP server is set.
''' </summary>
Public Sub SendBackupEmail(ByVal results As UpdateResults, ByVal HDR As String) Implements Interfaces.IBusiness.SendBackupEmail

    Try

        Dim params(1) As SqlParameter
        params(0) = New SqlParameter("@SystemLogin", SystemSettings.SystemLogin)
        params(1) = New SqlParameter("@Module", SU.LookUpValues.Modules.Backup.ToString)
        Dim dvSystem As DataView = GetDataView(SU.Procedures.Search.tsysSystem.ToString, params)

        ' The success-email flag gates all sending; when it is off, no mail is built.
        If Not EVDERELMisc.ToBoolean(SystemDataValue(dvSystem, SU.SystemFields.SU.sysSuccessEmail.ToString)) Then Exit Sub

        Dim emailFrom As String = SystemDataValue(dvSystem, SU.SystemFields.SU.sysEmailFrom.ToString)
        Dim emailFromName As String = SystemDataValue(dvSystem, SU.SystemFields.SU.sysEmailFromName.ToString)
        Dim emailPassword As String = SystemDataValue(dvSystem, SU.SystemFields.SU.sysPassword.ToString)
        Dim emailLogin As String = SystemDataValue(dvSystem, SU.SystemFields.SU.sysEmailLogin.ToString)
        Dim emailTo As String = SystemDataValue(dvSystem, SU.SystemFields.SU.sysEmailAddress.ToString)

        Dim messageFont As New FontSettings("Arial", 12.0!)
        Dim disclaimerFont As New FontSettings("Arial", 10.0!)
        EmailFontsSet(dvSystem, messageFont, disclaimerFont)

        Dim headerString As String = EmailMessageHeader(messageFont)
        Dim footerString As String = EmailMessageFooter(messageFont, disclaimerFont)
        Dim disclaimerFooterString As String = EmailDisclaimerFooter(disclaimerFont)
        ' A blank server name skips sending entirely, without logging.
        Dim smtpServer As String = SystemDataValue(dvSystem, SU.SystemFields.SU.sysSMTPServer.ToString)

        If smtpServer <> "" Then
            Using client As New SmtpClient(smtpServer)
            Dim portNumber As Integer = EVDERELNumbers.IntegerValue(SystemDataValue(dvSystem, SU.SystemFields.SU.sysPort.ToString))

            Dim disclaimer As String = SystemDataValue(dvSystem, SU.SystemFields.SU.sysDisclaimer.ToString)
            client.EnableSsl = EVDERELMisc.ToBoolean(SystemDataValue(dvSystem, SU.SystemFields.SU.sysSSLEncryption.ToString))
            If emailLogin <> "" And emailPassword <> "" Then client.Credentials = New Net.NetworkCredential(emailLogin, emailPassword)
            If portNumber > 0 Then client.Port = portNumber

            ' Each configured address gets its own message, with the address itself as display
            ' name, HDR as subject and the result message as body. SendEmail's result is ignored,
            ' so one failed recipient is only logged and the rest still receive mail.
            Dim arrToAddresses As String() = emailTo.Split(New String() {";"}, StringSplitOptions.RemoveEmptyEntries)
            Dim toAddress As String
            For Each toAddress In arrToAddresses
                SendEmail(client, toAddress.Trim, toAddress.Trim, emailFrom, emailFromName, "", _
                          HDR, headerString & results.ResultMessage & footerString & disclaimer.Replace(Environment.NewLine, "<BR>") & disclaimerFooterString)
            Next toAddress
            End Using

        End If

    Catch ex As Exception
        ' Errors outside SendEmail, such as loading settings, are logged here and end the run, so
        ' later recipients are not sent.
        LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try

End Sub

#End Region

End Class
