Option Compare Text
Option Explicit On

Imports System.Net
Imports System.Net.Mail
Imports System.IO
Imports JalnoRen.Interfaces
Imports JalnoRen.Business
Imports JalnoRen.SasControls
Imports NortaNix
Imports NortaNix.SU

Partial Public Class frmSuEmail
    Inherits frmSuMaint

    Public Enum AttachmentTypes
        None
        UserDefined
    End Enum

    Private _AttachmentType As AttachmentTypes
    Private _DeleteAttachments As Boolean
    Private _PortNumber As Integer
    Private MessageFont As FontSettings
    Private DisclaimerFont As FontSettings
    Private mbolCompleted As Boolean
    Private mbolProcessing As Boolean
    Private mdsUser As DataSet
    Private _EmailSubject As String
    Private _EmailMessage As String
    Private _EmailFromUser As Boolean
    Private _ReportAttachment As String

    Public Property EmailSubject As String
        Get
            Return _EmailSubject
        End Get
        Set
            _EmailSubject = Value
        End Set
    End Property

    Public Property EmailMessage As String
        Get
            Return _EmailMessage
        End Get
        Set
            _EmailMessage = Value
        End Set
    End Property

    Public Property EmailFromUser As Boolean
        Get
            Return _EmailFromUser
        End Get
        Set
            _EmailFromUser = Value
        End Set
    End Property

    Public Property ReportAttachment As String
        Get
            Return _ReportAttachment
        End Get
        Set
            _ReportAttachment = Value
        End Set
    End Property

    ''' <summary>
    ''' Runs after the form has closed. Attachment files are deleted first, and only when
    ''' DeleteAttachments was set. The user row is then saved, but only when mbolCompleted is True,
    ''' so closing in the middle of a send leaves the stored credentials untouched. Errors are
    ''' logged and not raised.
    ''' </summary>
    Private Sub frmEmailer_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            If _DeleteAttachments Then DeleteAttachment()
            If mbolCompleted Then SaveCredentials()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation only while mbolCompleted is False. Answering No sets e.Cancel and
    ''' keeps the form open. Once a send run has finished, or the recipient list was empty at load,
    ''' the form closes without a prompt.
    ''' </summary>
    Private Sub frmEmailer_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Result As DialogResult

        Try
            If Not mbolCompleted Then
                Result = MessageBox.Show("Do you want to cancel before all the emails are sent?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                If Result = Windows.Forms.DialogResult.No Then e.Cancel = True
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub frmEmailer_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        MenuBarProperties()
        SetBusinessLayer(panInner)
    End Sub

    ''' <summary>
    ''' Binds the grid to mdsEmail.Recipients, so EmailOptionsDataSet must be set before this runs.
    ''' It then fills the form from two sources: general system settings and fonts from the SU
    ''' module, and the current user's row. Subject and message come from the caller's properties or
    ''' from the module's own defaults. The outer Finally always clears the busy state and focuses
    ''' the mail server box, even when the inner load fails and is only logged.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Dim dv As DataView

        dv = New DataView(mdsEmail.Recipients)
        grdRecipients.DataView = dv

        ' An empty recipient list means there is nothing to send, so the form counts as completed
        ' and can close without the cancel prompt.
        If grdRecipients.Rows.Count = 0 Then mbolCompleted = True

        Try
            Dim dv1 As DataView
            Dim drPrMailServer As DataRow
            Dim ParamList As SqlClient.SqlParameter()


            Try
                'SystemDataRead not Used because the file may not exist on older systems.
                ParamList = New SqlClient.SqlParameter(1) {}
                ParamList(0) = New SqlClient.SqlParameter("@SystemLogin", SystemSettings.SystemLogin)
                ParamList(1) = New SqlClient.SqlParameter("@Module", LookUpValues.Modules.SU.ToString)
                ' The first SUSystem query, made with the SU module, supplies the disclaimer, the
                ' from address, the mail server, SSL and the port number. SystemSaveEditGeneral
                ' maps these into the controls.
                dv1 = BusLayer.GetDataView(Procedures.Search.SUSystem.ToString, ParamList)
                SystemSaveEditGeneral(False, dv1)
                BusLayer.EmailFontsSet(dv1, MessageFont, DisclaimerFont)

                LoadFont(txtMessage, MessageFont, False)
                LoadFont(txtDisclaimer, DisclaimerFont, False)

                'Get Sender information
                mdsUser = BusLayer.GetDataSet(Procedures.Select.SUUser.ToString, "@Key", SystemSettings.CurrentUserKey)

                ' This assumes the current user has a row. If Rows(0) is missing, the inner Catch
                ' logs the error and the from name, from address and subject are left unset.
                txtUserName.NewData(mdsUser.Tables(0).Rows(0).Item(Fields.UserId.ToString), ValidationCodes.ValidationPass)
                txtPassword.NewData(mdsUser.Tables(0).Rows(0).Item(Fields.Password.ToString), ValidationCodes.ValidationPass)
                ' A stored password ticks Remember, so SaveCredentials keeps the credentials on
                ' close unless the user clears the box.
                If txtPassword.TextBoxText <> "" Then chkRememberCredentials.Checked = True
                If _AttachmentType = AttachmentTypes.UserDefined Then txtAttachment.Editable = True

                'Module 597 is the Reports Module
                If [Module] = LookUpValues.Modules.RP Or EmailSubject <> "" Then
                    txtSubject.TextBoxText = EmailSubject
                    txtMessage.TextBoxText = EmailMessage
                Else
                    'Get Email Defaults
                    ParamList = New SqlClient.SqlParameter(1) {}
                    ParamList(0) = New SqlClient.SqlParameter("@SystemLogin", SystemSettings.SystemLogin)
                    ParamList(1) = New SqlClient.SqlParameter("@Module", [Module].ToString)
                    dv1 = BusLayer.GetDataView(Procedures.Search.SUSystem.ToString, ParamList)
                    SystemSaveEditModule(False, dv1)
                End If
                ' dv1 holds whichever query ran last: the SU query when the first branch was
                ' taken, otherwise the module query.
                dv1.Dispose()

                ' A blank display name, or EmailFromUser, fills the name from the user row as
                ' first name, space, last name. For example, FirstName "Ann" and LastName "Lee"
                ' give "Ann Lee".
                If txtFromDisplayName.TextBoxText = "" OrElse EmailFromUser Then txtFromDisplayName.TextBoxText = EVDEREL.EVDERELStrings.StringValue(mdsUser, Fields.FirstName.ToString) &
                                                                                                                 " " &
                                                                                                                 EVDEREL.EVDERELStrings.StringValue(mdsUser, Fields.LastName.ToString)
                ' The from address is looked up by the user's entity key with the UserEmail
                ' address type. This replaces any configured address when EmailFromUser is set.
                If txtFromEmail.TextBoxText = "" OrElse EmailFromUser Then
                    drPrMailServer = BusLayer.GetDataRow(Procedures.Select.SUEmailAddress.ToString, New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@EntityKey", EVDEREL.EVDERELNumbers.IntegerValue(mdsUser, Fields.Entity.ToString)), New SqlClient.SqlParameter("@EmailAddressTypeLkUpKey", LookUpValues.EmailAddressTypes.UserEmail)})
                    txtFromEmail.TextBoxText = EVDEREL.EVDERELStrings.StringValue(drPrMailServer, Fields.EmailAddress.ToString)
                End If
                ' Filling the controls marks the data as changed, so the flag is reset to keep the
                ' load itself from counting as an edit.
                dcMainDataControl.DataIsChanged = False
            Catch ex As Exception
                NortaNix.ExceptionHandling.LogException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            End Try
        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
            BringToFront()
            txtMailServer.Focus()
        End Try

    End Sub

#Region "Properties"
    ''' <summary>
    ''' UserDefined makes txtAttachment editable during load. None leaves the control as it is.
    ''' </summary>
    Friend WriteOnly Property AttachmentType As AttachmentTypes
        Set
            _AttachmentType = Value
        End Set
    End Property

    ''' <summary>
    ''' When True, FormClosed deletes every recipient AttachmentPath file and the ReportAttachment
    ''' file. The file picked in txtAttachment is never deleted.
    ''' </summary>
    Friend WriteOnly Property DeleteAttachments As Boolean
        Set
            _DeleteAttachments = Value
        End Set
    End Property

    ''' <summary>
    ''' Must be assigned before the data view loads, because FormLoadedDataView binds the grid to
    ''' its Recipients table.
    ''' </summary>
    Friend WriteOnly Property EmailOptionsDataSet As dsEmailOptions
        Set
            mdsEmail = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Validates the maintenance fields, then runs a first send to every row with an address.
    ''' </summary>
    Protected Overrides Sub Execute()
        If dcMainDataControl.DataValidate(SearchSelection.Maintenance) Then
            SendEmail(False)
        Else
            StatusMessage("Data failed validation.", True)
        End If
    End Sub

    ''' <summary>
    ''' The Retry tool resends only rows whose Results text does not start with "Sent". It appears
    ''' only after a run that had both successes and errors.
    ''' </summary>
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        If e.Tool.Key = [Enum].GetName(GetType(Tools), Tools.Retry) Then
            If dcMainDataControl.DataValidate(SearchSelection.Maintenance) Then
                SendEmail(True)
            Else
                StatusMessage("Data failed validation.", True)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Maps each system row to a control by parsing its SystemKey into the SU system field enum.
    ''' bolSave False loads controls from rows, and True writes them back, though this form only
    ''' passes False. A key that is not an enum name makes Enum.Parse throw, and the Catch then
    ''' stops the loop, so the rows after it are skipped. PortNumber is only ever read into
    ''' _PortNumber.
    ''' </summary>
    Private Sub SystemSaveEditGeneral(bolSave As Boolean, dvSystem As DataView)
        Dim dPrSystem As DataRowView

        Try
            For Each dPrSystem In dvSystem
                Select Case CType([Enum].Parse(GetType(SU.SystemFields.SU), dPrSystem.Item(Fields.SystemKey.ToString).ToString), SU.SystemFields.SU)

                    Case SU.SystemFields.SU.DisclaimerText
                        txtDisclaimer.FieldSaveEdit(bolSave, Fields.SystemValue.ToString, dPrSystem)
                    Case SU.SystemFields.SU.EmailFromAddress
                        ' With EmailFromUser the configured address is skipped, so the load fills
                        ' the address from the user's own email record instead.
                        If Not EmailFromUser Then txtFromEmail.FieldSaveEdit(bolSave, Fields.SystemValue.ToString, dPrSystem)
                    Case SU.SystemFields.SU.MailServer
                        txtMailServer.FieldSaveEdit(bolSave, Fields.SystemValue.ToString, dPrSystem)
                    Case SU.SystemFields.SU.UseSSL
                        chkEnableSSL.FieldSaveEdit(bolSave, Fields.SystemValue.ToString, dPrSystem)
                    Case SU.SystemFields.SU.PortNumber
                        If Not bolSave Then _PortNumber = EVDEREL.EVDERELNumbers.IntegerValue(dPrSystem.Row, Fields.SystemValue.ToString)
                End Select
            Next
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Matches each row's SystemKey as a string against the PR system field names. Under Option
    ''' Compare Text this match ignores case. Keys with no match are ignored, so unlike the general
    ''' version an unknown key does not end the loop.
    ''' </summary>
    Private Sub SystemSaveEditModule(bolSave As Boolean, dvSystem As DataView)
        Dim drView As DataRowView
        Dim strSystemKey As String

        Try
            For Each drView In dvSystem
                strSystemKey = drView.Item(Fields.SystemKey.ToString).ToString
                Select Case strSystemKey
                    Case SU.SystemFields.PR.EmailFromAddress.ToString
                        txtFromEmail.FieldSaveEdit(bolSave, Fields.SystemValue.ToString, drView)
                    Case SU.SystemFields.PR.EmailFromUser.ToString
                        ' The EmailFromUser key holds the default display name, so it fills
                        ' txtFromDisplayName rather than a flag.
                        txtFromDisplayName.FieldSaveEdit(bolSave, Fields.SystemValue.ToString, drView)
                    Case SU.SystemFields.PR.EmailSubject.ToString
                        txtSubject.FieldSaveEdit(bolSave, Fields.SystemValue.ToString, drView)
                    Case SU.SystemFields.PR.EmailMessage.ToString
                        txtMessage.FieldSaveEdit(bolSave, Fields.SystemValue.ToString, drView)
                End Select
            Next
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Always returns No, so the base form's save flow never stores this form's fields. Credentials
    ''' are saved only through SaveCredentials on close.
    ''' </summary>
    Protected Overrides Function MaintSave(ByVal bolAsk As Boolean,
                                           ByVal CancelChangesOnNo As Boolean,
                                           ByVal Clear As Boolean) As DialogResult
        Return DialogResult.No
    End Function

    ''' <summary>
    ''' While a send is running, answering Yes clears mbolProcessing. SendEmail sees this at the
    ''' next row and stops. When idle, the form closes, and FormClosing still prompts if the run
    ''' never completed.
    ''' </summary>
    Protected Overrides Sub ProcessCancel()
        Dim Result As DialogResult

        If mbolProcessing Then
            Result = MessageBox.Show("Cancel processing?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If Result = Windows.Forms.DialogResult.Yes Then
                mbolProcessing = False
            End If
        Else
            FormIsClosing = True
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Sends one HTML message per grid row and writes each outcome into the row's Results cell.
    ''' Rows go out in batches when EmailPause is on, with a fresh SmtpClient after every pause. The
    ''' first message that fails can halt the run if the user chooses. The final Finally sets the
    ''' toolbar according to whether anything was sent and whether any row failed.
    ''' </summary>
    Private Sub SendEmail(ByVal Retry As Boolean)

        Dim bolPreviouslySent As Boolean = False
        Dim bolFirst As Boolean = True
        Dim intErrors As Integer = 0
        Dim strDisclaimerFooter As String
        Dim strMessageHeader As String
        Dim strMessageFooter As String
        Dim intPauseAfter As Integer
        Dim intPauseFor As Integer

        'If this routine is already executing then exit.
        If mbolProcessing Then Exit Sub

        'Notes.
        'When running from a web server the current user is set to a web user like IUSR_Server where Server is the name of the server.

        strMessageHeader = BusLayer.EmailMessageHeader(MessageFont)
        ' The body is assembled as header, message, message footer, disclaimer and disclaimer
        ' footer, all built once from the two fonts and reused for every row.
        strMessageFooter = BusLayer.EmailMessageFooter(MessageFont, DisclaimerFont)
        strDisclaimerFooter = BusLayer.EmailDisclaimerFooter(DisclaimerFont)

        ' This validates again without a selection argument, after the callers have already
        ' validated for Maintenance. A failure exits silently.
        If Not dcMainDataControl.DataValidate Then Exit Sub

        Try
            Dim bolPause As Boolean
            Dim intPaused As Integer
            Dim intProcessed As Integer
            Dim smtp As SmtpClient = Nothing
            Dim cnt As Integer

            ' Leaving here skips mbolCompleted, but the outer Finally still runs. With nothing
            ' sent, it shows the process toolbar again.
            If grdRecipients.Rows.Count = 0 Then
                MessageBox.Show("There are no recipients", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Set before any sending so that a second click returns at the guard above, and so
            ' ProcessCancel knows a run is active.
            mbolProcessing = True
            barMenu.Toolbars("mnuProcess").Visible = False
            FormBusy(True, "Processing...")


            Try
                intPaused = 0
                'Get Pause Values
                bolPause = EVDEREL.EVDERELMisc.ToBoolean(BusLayer.SystemDataRead(SU.SystemFields.SU.EmailPause.ToString, LookUpValues.Modules.SU))
                ' Pausing splits the run into batches. After intPauseAfter processed rows it waits
                ' intPauseFor minutes. A value of zero or less for intPauseAfter disables pausing,
                ' and one for intPauseFor becomes 1 minute. For example, 250 rows with After 100
                ' and For 5 send rows 0 to 99, pause, rows 100 to 199, pause, then rows 200 to
                ' 249.
                If bolPause Then
                    intPauseAfter = EVDEREL.EVDERELNumbers.IntegerValue(BusLayer.SystemDataRead(SU.SystemFields.SU.EmailAfter.ToString, LookUpValues.Modules.SU))
                    intPauseFor = EVDEREL.EVDERELNumbers.IntegerValue(BusLayer.SystemDataRead(SU.SystemFields.SU.EmailFor.ToString, LookUpValues.Modules.SU))
                    If intPauseAfter <= 0 Then bolPause = False
                    If intPauseFor <= 0 Then intPauseFor = 1 'Minutes
                End If

                ' Each pass of the loop builds a new client from the current form values.
                ' intPaused carries the next row index from one pass to the next.
                Do
                    smtp = New SmtpClient(txtMailServer.Text)
                    smtp.EnableSsl = chkEnableSSL.Checked

                    ' Credentials are attached only when a user name is given. Otherwise the
                    ' client's default credentials apply.
                    If Not String.IsNullOrEmpty(txtUserName.Text) Then
                        smtp.Credentials = New NetworkCredential(txtUserName.Text, txtPassword.Text)
                    End If

                    ' A port of zero or less keeps SmtpClient's default port.
                    If _PortNumber > 0 Then smtp.Port = _PortNumber
                    intProcessed = 0
                    ' Resumes at intPaused, the row after the last one handled in the previous
                    ' pass. On the first pass this is row 0.
                    For cnt = intPaused To grdRecipients.Rows.Count - 1
                        Dim message As MailMessage
                        Dim drRow As Infragistics.Win.UltraWinGrid.UltraGridRow

                        ' Advanced before any check, so rows that are skipped, empty or failed
                        ' still move the resume point forward.
                        intPaused = cnt + 1
                        drRow = grdRecipients.Rows(cnt)
                        ' Cancellation from ProcessCancel ends the whole run here. The Finally
                        ' blocks still dispose the client, but mbolCompleted stays False.
                        If Not mbolProcessing Then Exit Sub
                        ' Rows with no address are marked but not counted as processed or as
                        ' errors. They therefore do not advance the pause batch.
                        If drRow.Cells(Fields.EmailAddress.ToString).Text = "" Then
                            drRow.Cells("Results").Value = "No email address."
                            grdRecipients.ValidationChange(drRow.Cells("Results"), ValidationCodes.ValidationEmpty)
                        Else
                            ' On a retry, rows that already start with "Sent" are skipped and not
                            ' counted toward the pause batch.
                            If Not Retry OrElse Not drRow.Cells("Results").Text.StartsWith("Sent") Then
                                intProcessed += 1

                                message = New MailMessage()
                                Dim strEmailAddresses() As String

                                Try
                                    Try
                                        ' An invalid from address ends the whole run after the
                                        ' message is disposed. It is not recorded per row.
                                        message.From = New MailAddress(txtFromEmail.Text, txtFromDisplayName.Text)
                                    Catch ex As Exception
                                        MessageBox.Show("From email address is invalid.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                        Exit Sub
                                    End Try

                                    strEmailAddresses = drRow.Cells(Fields.EmailAddress.ToString).Text.Split(New String() {";"}, StringSplitOptions.RemoveEmptyEntries)
                                    For Each EmailAddress In strEmailAddresses
                                        message.To.Add(New MailAddress(EmailAddress.Trim, drRow.Cells("DisplayName").Text))
                                    Next

                                    ' Up to three attachments can be combined on one message: the
                                    ' row's own file, the caller's report file, and the file
                                    ' chosen in txtAttachment.
                                    If drRow.Cells("AttachmentPath").Text <> "" Then
                                        'Need to Delete the Attachment when Finished.
                                        Dim attachment1 As System.Net.Mail.Attachment
                                        attachment1 = New System.Net.Mail.Attachment(drRow.Cells("AttachmentPath").Text)
                                        message.Attachments.Add(attachment1)
                                    End If

                                    If ReportAttachment <> "" Then
                                        'Need to Delete the Attachment when Finished.
                                        Dim attachment1 As System.Net.Mail.Attachment
                                        attachment1 = New System.Net.Mail.Attachment(ReportAttachment)
                                        message.Attachments.Add(attachment1)
                                    End If


                                    If txtAttachment.TextBoxText <> "" Then
                                        Dim attachment As Attachment
                                        attachment = New Attachment(txtAttachment.TextBoxText)
                                        message.Attachments.Add(attachment)
                                    End If

                                    message.Subject = txtSubject.Text
                                    ' Newlines become <BR> because the body is sent as HTML.
                                    message.Body = strMessageHeader & txtMessage.Text.Replace(Environment.NewLine, "<BR>") & strMessageFooter & txtDisclaimer.Text.Replace(Environment.NewLine, "<BR>") & strDisclaimerFooter
                                    message.IsBodyHtml = True

                                    smtp.Send(message)
                                    ' Any single success sets this flag. It suppresses the
                                    ' first-failure prompt and decides the toolbar state at the
                                    ' end.
                                    bolPreviouslySent = True
                                    ' The "Sent" prefix is what the Retry test looks for, so
                                    ' changing this text changes which rows a retry skips.
                                    drRow.Cells("Results").Value = "Sent at " & DateTime.Now.ToString("hh:mm tt")
                                    grdRecipients.ValidationChange(drRow.Cells("Results"), ValidationCodes.ValidationValid)
                                Catch argex As ArgumentException
                                    drRow.Cells("Results").Value = "Invalid email address."
                                    grdRecipients.ValidationChange(drRow.Cells("Results"), ValidationCodes.ValidationInvalid)
                                    intErrors += 1
                                Catch fmtex As FormatException
                                    drRow.Cells("Results").Value = "Invalid email address."
                                    grdRecipients.ValidationChange(drRow.Cells("Results"), ValidationCodes.ValidationInvalid)
                                    intErrors += 1
                                Catch recex As SmtpFailedRecipientException
                                    ' A server reply containing "unable to relay" is reported as a
                                    ' credentials problem. Any other recipient failure is reported
                                    ' as a missing mailbox.
                                    If recex.Message.ToLower().Contains("unable to relay") Then
                                        drRow.Cells("Results").Value = "Invalid Credentials."
                                    Else
                                        drRow.Cells("Results").Value = "The mail server says that there is no mailbox for " & drRow.Cells("EmailAddress").Text & "."
                                    End If
                                    grdRecipients.ValidationChange(drRow.Cells("Results"), ValidationCodes.ValidationInvalid)
                                    intErrors += 1
                                Catch sendex As SmtpException
                                    Dim exBase As Exception = sendex.GetBaseException()
                                    drRow.Cells("Results").Value = "Could not send message: " & exBase.Message
                                    grdRecipients.ValidationChange(drRow.Cells("Results"), ValidationCodes.ValidationInvalid)
                                    intErrors += 1
                                Catch ex As Exception
                                    drRow.Cells("Results").Value = ex.Message
                                    grdRecipients.ValidationChange(drRow.Cells("Results"), ValidationCodes.ValidationInvalid)
                                    intErrors += 1
                                Finally
                                    ' Runs for success and failure alike. Only the first
                                    ' attachment's stream is closed explicitly before disposing,
                                    ' and any error during this cleanup is ignored.
                                    Try
                                        drRow.Update()
                                        If message.Attachments.Count > 0 Then message.Attachments(0).ContentStream.Close()
                                        message.Dispose()
                                    Catch ex As Exception
                                        'mailMessage is inaccessible because another process is using it.
                                    End Try
                                End Try

                                'Handle Events to prevent application menu lockup.
                                Application.DoEvents()

                                ' After the first processed row, if nothing has been sent yet and
                                ' there is more than one row, the user can stop the run. bolFirst
                                ' is cleared after that first row whatever the outcome, so the
                                ' question is asked at most once.
                                If bolFirst And Not bolPreviouslySent And grdRecipients.Rows.Count > 1 Then
                                    If MessageBox.Show("Do you want to continue trying to send emails?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
                                End If
                                bolFirst = False
                            End If
                        End If

                        drRow.Update()
                        ' Ends this pass once the batch size is reached. intPaused already points
                        ' past the current row.
                        If bolPause AndAlso intProcessed >= intPauseAfter Then Exit For
                    Next

                    ' If rows remain, the client is disposed and the code waits before looping to
                    ' build a new client. Otherwise clearing bolPause ends the Do loop.
                    If bolPause And intPaused < grdRecipients.Rows.Count Then
                        smtp.Dispose()
                        smtp = Nothing
                        StatusMessage(intPauseFor.ToString & " minute pause...")
                        Pause(intPauseFor)
                        BringToFront()
                        StatusMessage("Processing...")
                    Else
                        bolPause = False
                    End If
                Loop While bolPause

            Catch invex As InvalidOperationException
                ' SmtpClient.Send raises InvalidOperationException when no host is set, which is
                ' the reason for this message.
                MessageBox.Show("Please provide a server name.", "No SMTP server provided", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Catch smtpex As SmtpException
                Dim exBase As Exception = smtpex.GetBaseException()
                MessageBox.Show("Could not send message: " & exBase.Message, SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Catch mex As Exception
                MessageBox.Show(mex.Message, SystemSettings.ApplicationTitle, MessageBoxButtons.OK)
            Finally
                If smtp IsNot Nothing Then smtp.Dispose()
            End Try

            ' This is also reached after the handled exceptions above. The form then closes
            ' without the cancel prompt, and SaveCredentials runs on close.
            mbolCompleted = True

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            ' If some rows were sent and some failed, Execute is swapped for Retry. If nothing was
            ' sent, the process toolbar is restored so the run can be tried again. If everything
            ' was sent without errors, the toolbar stays hidden.
            mbolProcessing = False
            If bolPreviouslySent And intErrors > 0 Then
                barMenu.Tools(Tools.Execute.ToString).SharedProps.Visible = False
                barMenu.Tools(Tools.Retry.ToString).SharedProps.Visible = True
                barMenu.Toolbars("mnuProcess").Visible = True
            ElseIf Not bolPreviouslySent Then
                barMenu.Toolbars("mnuProcess").Visible = True
            End If
            FormBusy(False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Waits duration minutes as 60 one-second sleeps per minute, so 5 gives 300 sleeps. DoEvents
    ''' runs after each second to keep the form responsive. A duration of zero or less returns at
    ''' once. A cancel during the wait takes effect only at the next row.
    ''' </summary>
    Private Sub Pause(duration As Integer)
        Dim cntMin As Integer

        For cntMin = 1 To duration
            Dim cntSec As Integer
            cntSec = 1
            Do
                Threading.Thread.Sleep(1000)
                Application.DoEvents()
                cntSec += 1
            Loop While cntSec <= 60
        Next

    End Sub

    ''' <summary>
    ''' Seeds the dialog with the current path. A non-empty FileName afterwards replaces the text,
    ''' whichever button closed the dialog.
    ''' </summary>
    Private Sub txtAttachment_SearchClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtAttachment.SearchClick
        Try
            dlgOpen.FileName = txtAttachment.TextBoxText
            dlgOpen.ShowDialog()
            If dlgOpen.FileName > "" Then txtAttachment.TextBoxText = dlgOpen.FileName
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Each delete has its own Try, so one locked or missing file does not stop the rest. Files
    ''' that do not exist are skipped.
    ''' </summary>
    Private Sub DeleteAttachment()
        For Each dr As dsEmailOptions.RecipientsRow In mdsEmail.Recipients.Rows
            Try
                If Not String.IsNullOrEmpty(dr.AttachmentPath) Then
                    Dim file As FileInfo = New FileInfo(dr.AttachmentPath)
                    If file.Exists Then file.Delete()
                End If
            Catch ex As Exception
            End Try
        Next
        Try
            If ReportAttachment <> "" Then
                Dim file As FileInfo = New FileInfo(ReportAttachment)
                If file.Exists Then file.Delete()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Syncs the remembered credentials in the user row with the form. When Remember is checked,
    ''' the typed values are written if either one differs from the row. When unchecked, both fields
    ''' are cleared to DBNull if either holds a value. The dataset is saved only when something
    ''' changed.
    ''' </summary>
    Private Sub SaveCredentials()
        Dim drUser As DataRow
        Dim bolSave As Boolean

        Try
            drUser = mdsUser.Tables(0).Rows(0)

            If chkRememberCredentials.Checked Then
                If Not EVDEREL.EVDERELStrings.ToString(drUser.Item(Fields.UserId.ToString)) = txtUserName.TextBoxText Or Not EVDEREL.EVDERELStrings.ToString(drUser.Item(Fields.Password.ToString)) = txtPassword.TextBoxText Then
                    drUser.Item(Fields.UserId.ToString) = txtUserName.TextBoxText
                    drUser.Item(Fields.Password.ToString) = txtPassword.TextBoxText
                    bolSave = True
                End If
            Else
                If Not drUser.Item(Fields.UserId.ToString) Is DBNull.Value Or Not drUser.Item(Fields.Password.ToString) Is DBNull.Value Then
                    drUser.Item(Fields.UserId.ToString) = DBNull.Value
                    drUser.Item(Fields.Password.ToString) = DBNull.Value
                    bolSave = True
                End If
            End If
            If bolSave Then BusLayer.SaveDataset(mdsUser)
            drUser = Nothing
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

End Class
